' Holds a text document as an array of lines plus page boundaries, and can expand it into per-page
' character and character-code grids. SetDocumentValues must run first: it sizes the arrays,
' copies the lines and works out the pages. BuildMatrix then reads those fields to build the two
' grids. Only the lines and the paging fields are serializable. All arrays are used from index 1,
' and index 0 is left unused.
Option Strict Off
   Option Explicit On 

Imports System
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Soap
Imports System.Runtime.InteropServices

<Serializable()> _
Public Class cls_SpaceitDoc

    Public MaximumRow As Integer
    Public MaximumCol As Integer

    Public TotalPages As Integer
    Public LinesPerPage As Integer

    Public AllLines() As String

    Public PageStartIndexPos() As Integer
    Public PageEndIndexPos() As Integer

    ''' <summary>
    ''' Not serialized, so after deserializing a document the grids are Nothing until BuildMatrix
    ''' runs again.
    ''' </summary>
    <NonSerialized()> Public MatrixChar(,,) As Char
    <NonSerialized()> Public MatrixAscII(,,) As Integer

    Public Sub SetDocumentValues(ByVal MaxRow As Integer, ByVal MaxCol As Integer, ByVal Pages As Integer, ByVal LineAPage As Integer, ByVal lines() As String)

        Dim i As Integer

        ReDim AllLines(MaxRow)

        ReDim PageStartIndexPos(Pages)
        ReDim PageEndIndexPos(Pages)

        MaximumRow = MaxRow
        MaximumCol = MaxCol
        TotalPages = Pages

        ' -1 asks for automatic paging at 66 lines per page, and this ignores the Pages argument.
        If LineAPage = -1 Then

            If MaxRow > 66 Then

                LinesPerPage = 66
                ' Example: MaxRow 140 gives 140/66 = 2.12, which rounds up to 3 pages, and the
                ' page arrays are resized to match.
                TotalPages = CInt(Math.Ceiling(MaxRow / 66))
                ReDim PageStartIndexPos(TotalPages)
                ReDim PageEndIndexPos(TotalPages)

            Else

                'all lines fit on a single page
                LinesPerPage = 0
                TotalPages = 1

            End If
        Else

            LinesPerPage = LineAPage

        End If


        ' lines must hold at least MaxRow+1 elements, or Array.Copy throws.
        Array.Copy(lines, AllLines, MaxRow + 1)

        'set start pos and end pos
        If LinesPerPage <> 0 Then


            For i = 1 To TotalPages

                PageStartIndexPos(i) = ((i - 1) * LinesPerPage) + 1
                PageEndIndexPos(i) = (i * LinesPerPage)

            Next

        End If

    End Sub
    Public Sub BuildMatrix()


        Dim Pages As Integer
        Dim LineNumber As Integer
        Dim Pos As Integer

        ReDim MatrixChar(TotalPages, MaximumRow, MaximumCol)
        ReDim MatrixAscII(TotalPages, MaximumRow, MaximumCol)


        For Pages = 1 To TotalPages


            For LineNumber = 1 To MaximumRow

                For Pos = 1 To MaximumCol

                    ' Positions past the end of a line, or in a Nothing line, are filled with
                    ' Chr(0) and code 0; Asc gives the code under the current ANSI code page.
                    If Len(AllLines(LineNumber)) >= Pos Then

                        MatrixChar(Pages, LineNumber, Pos) = CChar(Mid(AllLines(LineNumber), Pos, 1))
                        MatrixAscII(Pages, LineNumber, Pos) = Asc(Mid(AllLines(LineNumber), Pos, 1))

                    Else

                        MatrixChar(Pages, LineNumber, Pos) = Chr(0)
                        MatrixAscII(Pages, LineNumber, Pos) = 0

                    End If



                Next

            Next


        Next


    End Sub

End Class
