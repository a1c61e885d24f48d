Imports System.Configuration
Imports System.Reflection
Imports Npgsql

''' <summary>
''' Reads rows of the PostgreSQL database named by the connection string "ListaControl" of the
''' program's config file. Values go as positional parameters ($1, $2, ...), Nothing as NULL.
''' </summary>
Friend Module BaseDados

    ''' <summary>
    ''' One T per row: each result column sets the property of its name, ignoring case. Columns
    ''' with no such property, and NULLs, are passed over.
    ''' </summary>
    Function Ler(Of T As New)(sql As String, ParamArray valores() As Object) As List(Of T)
        Dim linhas As New List(Of T)
        Using ligacao As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("ListaControl").ConnectionString)
            ligacao.Open()
            Using comando As New NpgsqlCommand(sql, ligacao)
                For Each valor In valores
                    comando.Parameters.Add(New NpgsqlParameter With {.Value = If(valor, DBNull.Value)})
                Next
                Using leitor = comando.ExecuteReader()
                    While leitor.Read()
                        Dim linha As New T
                        For i = 0 To leitor.FieldCount - 1
                            Dim propriedade = GetType(T).GetProperty(leitor.GetName(i), BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                            If propriedade Is Nothing OrElse leitor.IsDBNull(i) Then Continue For
                            Dim tipo = If(Nullable.GetUnderlyingType(propriedade.PropertyType), propriedade.PropertyType)
                            Dim valor = leitor.GetValue(i)
                            propriedade.SetValue(linha, If(tipo.IsEnum, [Enum].Parse(tipo, valor.ToString()), Convert.ChangeType(valor, tipo)))
                        Next
                        linhas.Add(linha)
                    End While
                End Using
            End Using
        End Using
        Return linhas
    End Function

End Module
