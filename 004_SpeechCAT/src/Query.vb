Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

''' <summary>
''' Runs one OLE DB select when constructed and serves every later read from the first table of the
''' filled DataSet, so the results never refresh.
''' </summary>
Public Class Query
    Private modeDa As OleDbDataAdapter
    Private mds As DataSet
    Public Sub New(ByVal sSelectSQL As String, ByVal sConnect As String)
        Try
            modeDa = New System.Data.OleDb.OleDbDataAdapter(sSelectSQL, sConnect)
            mds = New DataSet()
            With modeDa
                .SelectCommand.CommandText = sSelectSQL
                .Fill(mds)
            End With
        Catch ex As Exception
            gLogger.WriteException(ex, "Query", "New")
        End Try

    End Sub
    ''' <summary>
    ''' Returns the cell as text, with DBNull giving an empty string. A bad row index, an unknown
    ''' column or a failed load is logged and also gives an empty string; for example, row 5 of a
    ''' 3-row result returns "".
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal iRow As Integer, ByVal sColumnName As String) As String
        Get
            Try
                If mds.Tables(0).Rows(iRow).Item(sColumnName) Is DBNull.Value Then
                    Return ""
                End If
                Return CType(mds.Tables(0).Rows(iRow).Item(sColumnName), String)
            Catch ex As Exception
                gLogger.WriteException(ex, "Query", "Item")
                Return ""
            End Try

        End Get
    End Property
    ''' <summary>
    ''' Counts the rows of the first table; if loading failed, the error is logged and 0 is returned
    ''' as the Integer default.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            Try
                Return mds.Tables(0).Rows.Count
            Catch ex As Exception
                gLogger.WriteException(ex, "Query", "RowCount")
            End Try

        End Get
    End Property
End Class
