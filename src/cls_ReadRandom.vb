' Reads records of the layout held by CRandomAccessRecord from the binary file named in
' randomfilename, loading each one into the shared record field. Records are read as Int32, three
' length-prefixed strings and Int32 through BinaryReader. ReadRecord scans them back to back with
' no seeking. ReadRecordAt and FindRecord seek to multiples of CRandomAccessRecord.SIZE instead.
' GetRecords turns the file length into a record count, and FindRecord uses that count as its loop
' limit. Every method opens and closes its own stream through the shared fileInput field.
Option Strict On
Option Explicit On

Imports System.IO




Public Class cls_ReadRandom


    ''' <summary>
    ''' Must be set before any read; every method opens this path, not a path passed to it.
    ''' </summary>
    Public randomfilename As String
    Private fileInput As FileStream
    Private binaryInput As BinaryReader
    ''' <summary>
    ''' Holds the last record read, so it is how callers get the data; its setters pad or cut the
    ''' strings to fixed lengths.
    ''' </summary>
    Public record As CRandomAccessRecord

    Sub New()

        record = New CRandomAccessRecord
    End Sub
    ''' <summary>
    ''' The filename argument is the name being searched for, not the file to open.
    ''' </summary>
    Public Function ReadRecord(ByVal filename As String) As Boolean


        'specify file name
        fileInput = New FileStream(randomfilename, FileMode.Open, FileAccess.Read)

        ' associate binary input stream with file stream
        binaryInput = New BinaryReader(fileInput)

        'Status flag to indicate if end of file reached, Or record is found
        Dim EOFfileEncounter As Boolean = False
        Dim FoundRecord As Boolean = False

        Try
            ' Reads records one after another from the current position, so it depends on each
            ' record following the previous one directly, not on SIZE.
            Do Until (EOFfileEncounter = True Or FoundRecord = True)
                ' read a record
                record.RecID = binaryInput.ReadInt32
                record.FileName = binaryInput.ReadString
                record.Memo = binaryInput.ReadString
                record.OrignalPathFileName = binaryInput.ReadString
                record.SelectCount = binaryInput.ReadInt32


                ' StrComp with CompareMethod.Text ignores case; Trim strips the spaces that the
                ' FileName setter pads with.
                If (StrComp(filename, Trim(record.FileName), CompareMethod.Text) = 0) Then
                    FoundRecord = True
                End If

                'side lines the job of EOF()
                If binaryInput.BaseStream.Position = binaryInput.BaseStream.Length Then
                    EOFfileEncounter = True
                End If

            Loop
        Finally
            ' On success or on an exception, the streams are closed; after a match, record still
            ' holds the matching entry.
            fileInput.Close()
            binaryInput.Close()
        End Try

        Return FoundRecord

    End Function


    Public Function ReadRecordAt(ByVal RecordNumber As Integer) As Boolean

        'specify file name
        fileInput = New FileStream(randomfilename, FileMode.Open, FileAccess.Read)

        ' associate binary input stream with file stream
        binaryInput = New BinaryReader(fileInput)

        Try
            ' With SIZE at 1128 bytes, record 2 starts at byte 2256.
            fileInput.Seek(RecordNumber * CRandomAccessRecord.SIZE, SeekOrigin.Begin)

            ' read a record
            record.RecID = binaryInput.ReadInt32
            record.FileName = binaryInput.ReadString
            record.Memo = binaryInput.ReadString
            record.OrignalPathFileName = binaryInput.ReadString
            record.SelectCount = binaryInput.ReadInt32
        Finally
            fileInput.Close()
            binaryInput.Close()
        End Try

        ' The data read is left in record; the return value is False on every path that finishes.
        Return False

    End Function

    Public Function GetRecords() As Integer

        If System.IO.File.Exists(randomfilename) Then

            fileInput = New FileStream(randomfilename, FileMode.Open, FileAccess.Read)

            Dim datafilelength As Double = fileInput.Length
            ' CInt uses banker's rounding: a 2820-byte file gives 2.5, which becomes 2 records.
            Dim numberofrecords As Integer = CInt(datafilelength / CRandomAccessRecord.SIZE)
            fileInput.Close()

            Return numberofrecords
        Else

            ' A missing file counts as zero records, so FindRecord's loop does not run.
            Return 0
        End If
    End Function
    Public Function FindRecord(ByVal filenametofind As String) As Boolean

        ' Called before this method opens its own stream, because GetRecords also assigns and
        ' closes the shared fileInput field.
        Dim NumberOfRecords As Integer = GetRecords()
        Dim Inc As Integer

        'specify file name
        fileInput = New FileStream(randomfilename, FileMode.Open, FileAccess.Read)

        ' associate binary input stream with file stream
        binaryInput = New BinaryReader(fileInput)

        FindRecord = False

        Try
            For Inc = 0 To NumberOfRecords - 1

                fileInput.Seek(Inc * CRandomAccessRecord.SIZE, SeekOrigin.Begin)

                record.RecID = binaryInput.ReadInt32
                record.FileName = binaryInput.ReadString
                record.Memo = binaryInput.ReadString
                record.OrignalPathFileName = binaryInput.ReadString
                record.SelectCount = binaryInput.ReadInt32

                'should be 0 if condition met
                If (String.Compare(Trim(filenametofind), g_clsAppInfo.IPR & Trim(record.FileName)) = 0) Then
                    ' String.Compare here is case-sensitive, and the stored name only matches with
                    ' g_clsAppInfo.IPR put in front of it.
                    FindRecord = True
                    ' Leaves the loop so record keeps the match; with no match, record holds the
                    ' last record read, or is unchanged if there were no records.
                    Exit For

                End If

            Next
        Finally
            fileInput.Close()
            binaryInput.Close()
        End Try

        Return FindRecord


    End Function

End Class
