' Stand-in for System.Data.OleDb (Mono's throws NotImplementedException, even from its finalizer): the OleDb
' types the program's forms use, compiled into the program, over the Jet engine of the ADODB stand-in
' (stubs/ADODB/Jet.cs), so a Jet connection string opens the SQLite file its Data Source names.
Namespace System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Base As New ADODB.Connection

        Public Sub New(ByVal connectionString As String)
            Base.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Base.Open()
        End Sub

        Public Sub Close()
            If Base.State <> 0 Then Base.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        ''' <summary>Adds the rows of SelectCommand to the table srcTable of dataSet (made when missing).</summary>
        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Dim Table As DataTable = dataSet.Tables(srcTable)
            If Table Is Nothing Then Table = dataSet.Tables.Add(srcTable)
            Return ADODB.Jet.Fill(Table, SelectCommand.Connection.Base, SelectCommand.CommandText)
        End Function
    End Class

    ''' <summary>The forms build one over their adapter but never ask it for commands.</summary>
    Public Class OleDbCommandBuilder
        Public Sub New()
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
        End Sub
    End Class

End Namespace
