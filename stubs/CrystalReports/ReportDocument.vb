' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine), a renderer that
' can't be had here. A report holds the table handed to SetDataSource and the parameter values
' handed to SetParameterValue; CrystalReportViewer shows both.
Imports System.Collections.Generic
Imports System.Data
Imports System.IO

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument

        Private mDataSource As DataTable
        Private mParametros As New List(Of KeyValuePair(Of String, Object))

        ' Reads the report file; a missing or unreadable file throws as the engine does.
        Public Sub Load(ByVal filename As String)
            File.ReadAllBytes(filename)
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            mDataSource = dataTable
        End Sub

        Friend ReadOnly Property DataSource() As DataTable
            Get
                Return mDataSource
            End Get
        End Property

        ' Setting a name again replaces its value.
        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            For i As Integer = 0 To mParametros.Count - 1
                If String.Equals(mParametros(i).Key, name, StringComparison.OrdinalIgnoreCase) Then
                    mParametros(i) = New KeyValuePair(Of String, Object)(name, val)
                    Return
                End If
            Next
            mParametros.Add(New KeyValuePair(Of String, Object)(name, val))
        End Sub

        Friend ReadOnly Property ParameterValues() As List(Of KeyValuePair(Of String, Object))
            Get
                Return mParametros
            End Get
        End Property

    End Class

    ' Generated report classes inherit this one.
    Public Class ReportClass
        Inherits ReportDocument
    End Class

End Namespace
