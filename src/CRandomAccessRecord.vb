Option Explicit On
''' <summary>
''' One record: id, file name, memo, original path and selection count. The string fields are held
''' at fixed lengths, padded with spaces or truncated when set.
''' </summary>
Public Class CRandomAccessRecord

    Private Const CHAR_ARRAY_LENGTH As Integer = 50
    Private Const CHAR_ARRAY_LENGTH_MEMO As Integer = 255
    Private Const CHAR_ARRAY_LENGTH_PATHFILE As Integer = 255


    ' constants for size of field types in bytes
    Private Const SIZE_OF_CHAR As Integer = 2
    ''' <summary>
    ''' SIZE below works out to 4 + 50*2 + 255*2 + 255*2 + 4 = 1128 bytes. cls_ReadRandom uses it as the
    ''' distance between records.
    ''' </summary>
    Private Const SIZE_OF_INT32 As Integer = 4
    Private Const SIZE_OF_DOUBLE As Integer = 8

    ' number of bytes in each record
    Public Const SIZE As Integer = _
         SIZE_OF_INT32 + CHAR_ARRAY_LENGTH * SIZE_OF_CHAR +
           CHAR_ARRAY_LENGTH_MEMO * SIZE_OF_CHAR + CHAR_ARRAY_LENGTH_PATHFILE * SIZE_OF_CHAR + SIZE_OF_INT32

    Dim mRecID As Integer

    ' fixed length string of CHAR_ARRAY_LENGTH characters n.b. filename only
    Dim mFileName() As Char = New Char(CHAR_ARRAY_LENGTH) {}

    ''' <summary>
    ''' These initial arrays hold one extra element. The constructor's setters replace them with
    ''' arrays of exactly the constant length.
    ''' </summary>
    Dim mMemo() As Char = New Char(CHAR_ARRAY_LENGTH_MEMO) {}

    Dim mPathFile() As Char = New Char(CHAR_ARRAY_LENGTH_PATHFILE) {}

    Dim mSelectedCount As Integer

    Sub New()
        ' Default record: zero id and count, and string fields made entirely of spaces.
        MyClass.New("", "", "", 0, 0)
    End Sub

    Sub New(ByVal fileNameValue As String, ByVal MemoValue As String, _
          ByVal PathFile As String, ByVal Count As Integer, ByVal rec As Integer)


        RecID = rec
        FileName() = fileNameValue
        Memo() = MemoValue
        OrignalPathFileName() = PathFile
        SelectCount = Count

    End Sub


    ' string FileName
    Property FileName() As String
        Get

            ' Returns the padded value, so callers must Trim before comparing, as ReadRecord does.
            Return New String(mFileName)
        End Get

        Set(ByVal value As String)

            ' A value of Nothing throws here. For example, "abc" becomes "abc" plus 47 spaces, and
            ' a 60-character name keeps only its first 50.
            Dim length As Integer = value.Length
            Dim paddedname As String

            ' Length the string, based on constant
            If length < CHAR_ARRAY_LENGTH Then
                ' length is within the limit, so pad with blank characters
                paddedname = value & Microsoft.VisualBasic.Space(CHAR_ARRAY_LENGTH - length)
            Else
                ' length is more than CHAR_ARRAY_LENGTH, so truncate
                paddedname = value.Substring(0, CHAR_ARRAY_LENGTH)
            End If

            mFileName = paddedname.ToCharArray()

        End Set
    End Property
    ' string Memo
    Property Memo() As String
        Get

            Return New String(mMemo)

        End Get
        Set(ByVal value As String)

            ' Same rule as FileName, at 255 characters.
            Dim length As Integer = value.Length
            Dim paddedname As String

            ' Truncate or pad with spaces, the string, based on 
            ' length constant(s)
            If length < CHAR_ARRAY_LENGTH_MEMO Then
                ' length is within the limit, so pad with blank characters
                paddedname = value & Microsoft.VisualBasic.Space(CHAR_ARRAY_LENGTH_MEMO - length)
            Else
                ' length is more than CHAR_ARRAY_LENGTH_MEMO, so truncate
                paddedname = value.Substring(0, CHAR_ARRAY_LENGTH_MEMO)
            End If

            mMemo = paddedname.ToCharArray()

        End Set
    End Property
    ' string OrignalPathFile
    Property OrignalPathFileName() As String
        Get

            Return New String(mPathFile)

        End Get
        Set(ByVal value As String)

            ' Same rule as FileName, at 255 characters.
            Dim length As Integer = value.Length
            Dim paddedname As String

            ' Truncate or pad with spaces, the string, based on 
            ' length constant(s)
            If length < CHAR_ARRAY_LENGTH_PATHFILE Then
                ' length is within the limit, so pad with blank characters
                paddedname = value & Microsoft.VisualBasic.Space(CHAR_ARRAY_LENGTH_PATHFILE - length)
            Else
                ' length is more than CHAR_ARRAY_LENGTH_PATHFILE, so truncate
                paddedname = value.Substring(0, CHAR_ARRAY_LENGTH_PATHFILE)
            End If

            mPathFile = paddedname.ToCharArray()

        End Set
    End Property
    ' integer Count
    Property SelectCount() As Integer

        Get
            Return mSelectedCount
        End Get

        Set(ByVal Value As Integer)
            mSelectedCount = Value
        End Set

    End Property
    ' integer RecID
    Property RecID() As Integer


        Get
            Return mRecID
        End Get


        Set(ByVal value As Integer)
            mRecID = value
        End Set
    End Property

End Class
