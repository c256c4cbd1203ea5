''' <summary>
''' Holds eight run counters, which the constructor takes by position in field order (FLA through
''' DFE), so callers must pass the arguments in that same order.
''' </summary>
Public Class ItemCounts
  Public FileCountFileListAdded As Integer = 0
  Public FileCountFileListSkipped As Integer = 0
  Public FileCountUniqueSize As Integer = 0
  Public FileCountHashError As Integer = 0
  Public FileCountHashCalced As Integer = 0
  Public FileCountCheckedForDupes As Integer = 0
  Public FileCountDuplicates As Integer = 0
  Public FileCountDupeFinalizeError As Integer = 0
  Public Sub New(ByVal FLA As Integer, ByVal FLS As Integer, ByVal US As Integer, ByVal HE As Integer, ByVal HC As Integer, ByVal CFD As Integer, ByVal D As Integer, ByVal DFE As Integer)
    FileCountFileListAdded = FLA
    FileCountFileListSkipped = FLS
    FileCountUniqueSize = US
    FileCountHashError = HE
    FileCountHashCalced = HC
    FileCountCheckedForDupes = CFD
    FileCountDuplicates = D
    FileCountDupeFinalizeError = DFE
  End Sub
End Class 'ItemCounts

Public Class FileItem
  Public Name As String
  Public BaseName As String
  Public Extension As String
  Public Directory As String
  Public DirectoryFull As String
  Public FullPath As String
  ''' <summary>
  ''' Hash text, set through UpdateMD5; CalcMD5 is a separate flag set through UpdateCalcMD5.
  ''' </summary>
  Public MD5 As String
  Public CalcMD5 As Boolean
  Public Key As String
  Public Level As Integer
  Public Size As Int64
  Public DateTimeCreated As Date
  Public DateTimeModified As Date
  Public Comment As String
  Public Sub New()
  End Sub 'New
  Public Sub UpdateCalcMD5(ByVal bCalc As Boolean)
    CalcMD5 = bCalc
  End Sub 'UpdateCalcMD5
  Public Sub UpdateMD5(ByVal MD5Hash As String)
    MD5 = MD5Hash
  End Sub 'UpdateMD5
  ''' <summary>
  ''' Joins thirteen fields with tab, pipe, tab, in the same order as Names, so a header from Names
  ''' lines up with these rows; CalcMD5 is left out, a Nothing string adds nothing, and dates print
  ''' in the current culture's format.
  ''' </summary>
  Public Overrides Function ToString() As String
    Dim Spacer As String = vbTab & "|" & vbTab
    ToString = Name & Spacer & _
        BaseName & Spacer & _
        Extension & Spacer & _
        Directory & Spacer & _
        DirectoryFull & Spacer & _
        FullPath & Spacer & _
        MD5 & Spacer & _
        Level & Spacer & _
        Size & Spacer & _
        DateTimeCreated & Spacer & _
        DateTimeModified & Spacer & _
        Comment & Spacer & _
        Key
  End Function
  ''' <summary>
  ''' Gives the header row for ToString output, so any field added to or moved in one must be
  ''' changed in the other to keep the columns aligned.
  ''' </summary>
  Public Function Names() As String
    Dim Spacer As String = vbTab & "|" & vbTab
    Names = "Name" & Spacer & _
            "BaseName" & Spacer & _
            "Extension" & Spacer & _
            "Directory" & Spacer & _
            "DirectoryFull" & Spacer & _
            "FullPath" & Spacer & _
            "MD5" & Spacer & _
            "Level" & Spacer & _
            "Size" & Spacer & _
            "DateTimeCreated" & Spacer & _
            "DateTimeModified" & Spacer & _
            "Comment" & Spacer & _
            "Key"
  End Function 'Names
  ''' <summary>
  ''' Copies every field, CalcMD5 included, into an item the caller has already created; since the
  ''' fields are value types or immutable strings, the two items share nothing that can change.
  ''' </summary>
  Public Sub Clone(ByRef fi As FileItem)
    fi.Name = Name
    fi.BaseName = BaseName
    fi.Extension = Extension
    fi.DirectoryFull = DirectoryFull
    fi.Directory = Directory
    fi.FullPath = FullPath
    fi.MD5 = MD5
    fi.Level = Level
    fi.Size = Size
    fi.CalcMD5 = CalcMD5
    fi.Key = Key
    fi.DateTimeCreated = DateTimeCreated
    fi.DateTimeModified = DateTimeModified
    fi.Comment = Comment
  End Sub 'Clone
End Class 'FileItem
