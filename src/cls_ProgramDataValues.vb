' Dumps a string, integer or two-dimensional char array to a CSV file for inspection, then opens
' that file with whatever program the system associates with .csv. Each dump is named from the
' drive prefix in g_clsAppInfo.OS_DRIVE, the variable name, the line number, the project file name
' and a running counter. The file starts with a header line holding the line number and project
' file name. After it comes one "name,index,value" row per element. The counter is shared by all
' three methods on an instance and goes up after each dump, so repeated dumps of the same variable
' get separate files.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports System.IO



Public Class cls_ProgramDataValues


    Private Text_Out() As String
    ''' <summary>
    ''' Per-instance dump counter; a new instance starts at 0 again, so its file names can match,
    ''' and then overwrite, earlier dumps.
    ''' </summary>
    Private Increment As Integer = 0

    Public Sub Write_Data_String_Array(ByVal LineNumber As String, ByVal VariableName As String, ByVal ProjectFilename As String, ByVal ParamArray data_in() As String)
        Dim Data_entry As String
        Dim Inc As Integer = 0

        Dim objwrite As StreamWriter

        ' The StreamWriter path constructor overwrites any existing file with this name.
        objwrite = New StreamWriter(g_clsAppInfo.OS_DRIVE & VariableName & "_" & LineNumber & "_" & ProjectFilename & "_" & Increment.ToString & ".csv")

        objwrite.Write(LineNumber & " , " & ProjectFilename & vbNewLine)

        For Each Data_entry In data_in

            ' Nothing elements are written as the literal NOTHING so that each index still gets a
            ' row.
            If (IsNothing(Data_entry)) Then
                objwrite.Write(VariableName & "," & Inc.ToString & ",NOTHING" & vbNewLine)
            Else
                objwrite.Write(VariableName & "," & Inc.ToString & "," & Data_entry & vbNewLine)
            End If

            Inc += 1

        Next

        ' Closing before Process.Start flushes the rows to disk, so the program that opens the
        ' file sees all of them.
        objwrite.Close()
        'open up program

        System.Diagnostics.Process.Start(g_clsAppInfo.OS_DRIVE & VariableName & "_" & LineNumber & "_" & ProjectFilename & "_" & Increment.ToString & ".csv")


        ' Bumped only after the file is opened, so this dump keeps the name that was just used.
        Increment = Increment + 1
    End Sub
    Public Sub Write_Data_Integer_Array(ByVal LineNumber As String, ByVal VariableName As String, ByVal ProjectFilename As String, ByVal ParamArray data_in() As Integer)
        Dim Data_entry As Integer
        Dim Inc As Integer = 0

        Dim objwrite As StreamWriter

        objwrite = New StreamWriter(g_clsAppInfo.OS_DRIVE & VariableName & "_" & LineNumber & "_" & ProjectFilename & "_" & Increment.ToString & ".csv")

        objwrite.Write(LineNumber & " , " & ProjectFilename & vbNewLine)

        For Each Data_entry In data_in

            If (IsNothing(Data_entry)) Then
                objwrite.Write(VariableName & "," & Inc.ToString & ",NOTHING" & vbNewLine)

            Else
                objwrite.Write(VariableName & "," & Inc.ToString & "," & Data_entry.ToString & vbNewLine)
            End If

            Inc += 1

        Next

        objwrite.Close()
        'open up program

        System.Diagnostics.Process.Start(g_clsAppInfo.OS_DRIVE & VariableName & "_" & LineNumber & "_" & ProjectFilename & "_" & Increment.ToString & ".csv")
        Increment = Increment + 1



    End Sub
    Public Sub Write_Data_Chars_Two_Dimensional_Array(ByVal LineNumber As String, ByVal VariableName As String, ByVal ProjectFilename As String, ByVal data_in(,) As Char)
        Dim Data_entry As Char
        Dim Inc As Integer = 0

        Dim objwrite As StreamWriter

        objwrite = New StreamWriter(g_clsAppInfo.OS_DRIVE & VariableName & "_" & LineNumber & "_" & ProjectFilename & "_" & Increment.ToString & ".csv")

        objwrite.Write(LineNumber & " , " & ProjectFilename & vbNewLine)

        ' For Each over a two-dimensional array goes in row-major order, so Inc is a flat index:
        ' in an array declared (1, 2), element (1, 0) is written with index 3.
        For Each Data_entry In data_in

            If (IsNothing(Data_entry)) Then
                objwrite.Write(VariableName & "," & Inc.ToString & ",NOTHING" & vbNewLine)

            Else
                objwrite.Write(VariableName & "," & Inc.ToString & "," & Data_entry & vbNewLine)
            End If

            Inc = Inc + 1

        Next

        objwrite.Close()
        'open up program

        System.Diagnostics.Process.Start(g_clsAppInfo.OS_DRIVE & VariableName & "_" & LineNumber & "_" & ProjectFilename & "_" & Increment.ToString & ".csv")
        Increment = Increment + 1


    End Sub

End Class
