' Two non-generic comparers order FileItem objects for sorting, one by Key and one by MD5. Each
' casts both arguments to FileItem and returns a case-insensitive comparison of that single field.
Imports System.Collections

Class KeyCompare
    Implements IComparer
    Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim fi1, fi2 As FileItem
        Dim cis As CaseInsensitiveComparer
        ' The casts throw if either argument is not a FileItem.
        fi1 = CType(x, FileItem)
        fi2 = CType(y, FileItem)
        cis = New CaseInsensitiveComparer
        Return cis.Compare(fi1.Key, fi2.Key)
    End Function 'IComparer.Compare
End Class

Class Md5Compare
    Implements IComparer
    Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim fi1, fi2 As FileItem
        Dim cis As CaseInsensitiveComparer
        fi1 = CType(x, FileItem)
        fi2 = CType(y, FileItem)
        cis = New CaseInsensitiveComparer
        Return cis.Compare(fi1.MD5, fi2.MD5)
    End Function 'IComparer.Compare
End Class
