Namespace Cylaza.Framework.Core.Data
    ''' <summary>
    ''' Runs SQL against the "EMR" connection string of Web.config, through the ADO.NET provider
    ''' that it names.
    ''' </summary>
    Public Class DataHelper

        ''' <summary>
        ''' Returns the rows of a query; nameValuePairs gives each parameter's name, then its value.
        ''' </summary>
        Public Shared Function GetDataTable(ByVal sql As String, ByVal ParamArray nameValuePairs() As Object) As DataTable
            Dim settings As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("EMR")
            Dim factory As DbProviderFactory = DbProviderFactories.GetFactory(settings.ProviderName)
            Dim table As New DataTable
            Using connection As DbConnection = factory.CreateConnection()
                connection.ConnectionString = settings.ConnectionString
                Using command As DbCommand = connection.CreateCommand()
                    command.CommandText = sql
                    For i As Integer = 0 To nameValuePairs.Length - 1 Step 2
                        Dim parameter As DbParameter = command.CreateParameter()
                        parameter.ParameterName = CStr(nameValuePairs(i))
                        parameter.Value = If(nameValuePairs(i + 1), DBNull.Value)
                        command.Parameters.Add(parameter)
                    Next
                    Dim adapter As DbDataAdapter = factory.CreateDataAdapter()
                    adapter.SelectCommand = command
                    adapter.Fill(table)
                End Using
            End Using
            Return table
        End Function
    End Class
End Namespace
