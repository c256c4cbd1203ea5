' Two generic comparers sort FileItem lists, one by numeric key and one by MD5 text. In each, the
' interface method Compare1 forwards to a public Compare overload that does the work.
Imports System.Collections.Generic

<Serializable()> Public Class FileItemKeySorter : Implements IComparer(Of FileItem)

    ' Compare the keys 
    Public Function Compare(ByVal p1 As FileItem, _
                            ByVal p2 As FileItem) As Integer

        Dim cis As CaseInsensitiveComparer
        cis = New CaseInsensitiveComparer
        ' Converting both keys to Long makes the order numeric, e.g. 9 before 10, and a key that
        ' cannot convert throws.
        Return cis.Compare(CLng(p1.Key), CLng(p2.Key))

    End Function 'Compare

    Public Function Compare1(ByVal x As FileItem, ByVal y As FileItem) As Integer Implements System.Collections.Generic.IComparer(Of FileItem).Compare
        Return Compare(x, y)
    End Function

End Class 'FileItemKeySorter

<Serializable()> Public Class FileItemMD5Sorter : Implements IComparer(Of FileItem)

    ' Compare the MD5 hashes 
    Public Function Compare(ByVal p1 As FileItem, _
                            ByVal p2 As FileItem) As Integer

        Dim cis As CaseInsensitiveComparer
        cis = New CaseInsensitiveComparer
        ' Two hash strings that differ only in letter case compare as equal.
        Return cis.Compare(p1.MD5, p2.MD5)

    End Function 'Compare

    Public Function Compare1(ByVal x As FileItem, ByVal y As FileItem) As Integer Implements System.Collections.Generic.IComparer(Of FileItem).Compare
        Return Compare(x, y)
    End Function
End Class 'FileItemMD5Sorter
