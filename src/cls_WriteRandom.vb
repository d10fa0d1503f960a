Imports System.IO

''' <summary>
''' Writes record into the file named by randomfilename, in the field order cls_ReadRandom reads.
''' Each record takes its slot of CRandomAccessRecord.SIZE bytes.
''' </summary>
Public Class cls_WriteRandom
    Public randomfilename As String
    Public record As New CRandomAccessRecord

    Public Sub WriteRecord()
        UpdateRecord(record.RecID)
    End Sub

    Public Sub UpdateRecord(ByVal index As Integer)
        Dim fileOutput As New FileStream(randomfilename, FileMode.OpenOrCreate, FileAccess.Write)
        Dim binaryOutput As New BinaryWriter(fileOutput)
        fileOutput.Seek(index * CRandomAccessRecord.SIZE, SeekOrigin.Begin)
        binaryOutput.Write(record.RecID)
        binaryOutput.Write(record.FileName)
        binaryOutput.Write(record.Memo)
        binaryOutput.Write(record.OrignalPathFileName)
        binaryOutput.Write(record.SelectCount)
        binaryOutput.Close()
    End Sub
End Class
