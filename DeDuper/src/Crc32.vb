' Computes a CRC-32 checksum as a HashAlgorithm, using a 256-entry lookup table and a running
' register kept between HashCore calls. Initialize resets the register to the seed, HashCore folds
' each block into it, and HashFinal inverts it and emits four bytes. The helper functions run
' ComputeHash over a file, UTF-16 text or a byte array and render the result as lowercase hex. The
' shared Compute overloads return the inverted register directly as a UInteger. The table for the
' default polynomial is built once and cached in a shared field.
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

''' <summary>
''' Implements a 32-bit CRC hash algorithm compatible with Zip etc.
''' </summary>
''' <remarks>
''' Crc32 should only be used for backward compatibility with older file
''' formats and algorithms. It is not secure enough for new applications.
''' If you need to call multiple times for the same data either use the HashAlgorithm
''' interface or remember that the result of one Compute call needs to be ~ (XOR) before
''' being passed in as the seed for the next Compute call.
''' </remarks>
<CLSCompliant(False)> _
    Public Class Crc32
        Inherits HashAlgorithm


        ''' <summary>
        ''' Reflected form of the polynomial: table building shifts right and XORs this value in
        ''' whenever the low bit is set.
        ''' </summary>
        Public Const DefaultPolynomial As UInteger = &HEDB88320UI
        ''' <summary>
        ''' All bits set at the start, so leading zero bytes still change the checksum.
        ''' </summary>
        Public Const defaultSeed As UInteger = &HFFFFFFFFUI

        ''' <summary>
        ''' Running register between HashCore calls, not yet inverted; Initialize puts it back to
        ''' the seed.
        ''' </summary>
        Private nhash As UInteger
        Private seed As UInteger
        ''' <summary>
        ''' Per-instance lookup table, the same array as defaultTable when the default polynomial is
        ''' used.
        ''' </summary>
        Private table As UInteger()
        Private Shared defaultTable As UInteger()

        Public Function CRC32File(ByVal sFile As String) As String
            ' A missing file yields an empty string rather than an exception.
            If File.Exists(sFile) Then
                Dim s As String = String.Empty
                Using fs As FileStream = File.Open(sFile, FileMode.Open, FileAccess.Read, FileShare.Read)
                    For Each b As Byte In MyClass.ComputeHash(fs)
                        ' Each byte becomes two lowercase hex digits, so byte 10 gives "0a" and a
                        ' full checksum is eight characters.
                        s &= b.ToString("x2")
                    Next
                End Using
                Return s
            Else
                Return ""
            End If
        End Function

        Public Function CRC32String(ByVal sStr As String) As String
            Dim s As String = String.Empty
            Dim bUTF16 As Byte()
            ' Text is hashed as its UTF-16 little-endian bytes, so "A" contributes bytes 41 00 and
            ' gives a different checksum than its UTF-8 form.
            bUTF16 = System.Text.Encoding.Unicode.GetBytes(sStr)
            For Each b As Byte In MyClass.ComputeHash(bUTF16)
                s &= b.ToString("x2")
            Next
            Return s
        End Function

        Public Function CRC32Byte(ByVal bte As Byte()) As String
            Dim s As String = String.Empty
            For Each b As Byte In MyClass.ComputeHash(bte)
                s &= b.ToString("x2")
            Next
            Return s
        End Function

        Public Sub New()
            table = InitializeTable(DefaultPolynomial)
            seed = defaultSeed
            Initialize()
        End Sub

        Public Sub New(ByVal iPolynomial As UInteger, ByVal iSeed As UInteger)
            table = InitializeTable(iPolynomial)
            seed = iSeed
            Initialize()
        End Sub

        ''' <summary>
        ''' Needed before each new hash because HashCore only accumulates into the register.
        ''' </summary>
        Public Overrides Sub Initialize()
            nhash = seed
        End Sub

        Protected Overrides Sub HashCore(ByVal buffer As Byte(), ByVal start As Integer, ByVal length As Integer)
            nhash = CalculateHash(table, nhash, buffer, start, length)
        End Sub

        Protected Overrides Function HashFinal() As Byte()
            ' The final inversion completes the CRC; bytes go most significant first, so
            ' &H1234ABCD becomes 12 34 AB CD.
            Dim hashBuffer As Byte() = UInt32ToBigEndianBytes(Not nhash)
            Me.HashValue = hashBuffer
            Return hashBuffer
        End Function

        Public Overrides ReadOnly Property HashSize() As Integer
            Get
                Return 32
            End Get
        End Property

        ' Static Methods 

        Public Shared Function Compute(ByVal buffer As Byte()) As UInteger
            ' Matches HashFinal's inversion but returns a number instead of bytes.
            Return Not CalculateHash(InitializeTable(DefaultPolynomial), defaultSeed, buffer, 0, buffer.Length)
        End Function

        Public Shared Function Compute(ByVal seed As UInteger, ByVal buffer As Byte()) As UInteger
            Return Not CalculateHash(InitializeTable(DefaultPolynomial), seed, buffer, 0, buffer.Length)
        End Function

        Public Shared Function Compute(ByVal polynomial As UInteger, ByVal seed As UInteger, ByVal buffer As Byte()) As UInteger
            Return Not CalculateHash(InitializeTable(polynomial), seed, buffer, 0, buffer.Length)
        End Function

        ' Private Static Methods 

        Private Shared Function InitializeTable(ByVal polynomial As UInteger) As UInteger()
            ' Only the default polynomial is cached; any other polynomial rebuilds its table on
            ' every call.
            If polynomial = DefaultPolynomial AndAlso defaultTable IsNot Nothing Then
                Return defaultTable
            End If

            Dim createTable As UInteger() = New UInteger(255) {}
            ' Each entry is its index run through eight reflected shift steps; for example 128
            ' shifts down to 1 after seven steps, and the eighth step XORs in the polynomial, so
            ' entry 128 equals the polynomial itself.
            For i As Integer = 0 To 255
                Dim entry As UInteger = CType(i, UInteger)
                For j As Integer = 0 To 7
                    If (entry And 1) = 1 Then
                        entry = (entry >> 1) Xor polynomial
                    Else
                        entry = entry >> 1
                    End If
                Next
                createTable(i) = entry
            Next

            ' Stored so later calls with the default polynomial skip the 2048 shift steps.
            If polynomial = DefaultPolynomial Then
                defaultTable = createTable
            End If

            Return createTable
        End Function

        Private Shared Function CalculateHash(ByVal table As UInteger(), ByVal seed As UInteger, ByVal buffer As Byte(), ByVal start As Integer, ByVal size As Integer) As UInteger
            Dim i As Integer
            Dim crc As UInteger = seed

            ' Covers bytes start through start+size-1; a size of zero returns the seed unchanged.
            For i = start To start + size - 1
                ' The low byte of the register XOR the input byte picks a table entry, which is
                ' XORed into the register shifted right by one byte.
                crc = (crc >> 8) Xor table(buffer(i) Xor (crc And &HFF))
            Next
            Return crc
        End Function

        Private Function UInt32ToBigEndianBytes(ByVal x As UInteger) As Byte()
            Return New Byte() {CByte(((x >> 24) And &HFF)), CByte(((x >> 16) And &HFF)), CByte(((x >> 8) And &HFF)), CByte((x And &HFF))}
        End Function

    End Class
