' Builds a localized, multi-line text summary of the data source held in _dataSettings, for
' display in this user control. Common lines for the source type, product name and version come
' first. A Select Case then appends fields specific to each source type, read from the type's own
' settings object. All labels come from FormResources.MainResources, and any failure produces an
' empty string.
Imports System.Windows.Forms
Imports TALBETOR
Imports System.Text

Namespace Selvirix
Partial Public Class ucData
    Inherits UserControl

    ''' <summary>
    ''' Returns lines joined by vbCrLf in the form "label: value", with no trailing line break;
    ''' returns "" if anything throws.
    ''' </summary>
    Private Function BuildDataSourceDescription() As String
        Try
            Dim Retval As String
            Dim DS As CDataSource

            Retval = ""
            ' If DataSource is Nothing, the member access below throws and the Catch returns "".
            DS = _dataSettings.DataSource
            Retval = FormResources.MainResources.GetString("PROM_DATASRC_DATASRCTYPE") & ": " & DS.DataSourceTypeName & vbCrLf
            ' Only connect-string sources get the extra function-type line, placed between the
            ' type line and the product name.
            If DS.DataSourceType = DataSourceTypeEnum.ConnectString Then
                Retval = Retval & FormResources.MainResources.GetString("PROM_DATASRC_FUNCTIONTYPE") & ": " & DS.ConnectionType.ToString & vbCrLf
            End If

            Retval = Retval & FormResources.MainResources.GetString("PROM_DATASRC_PRODNAME") & ": " & DS.ProductName & vbCrLf
            ' This line has no trailing vbCrLf, so each Case below adds one first; the result
            ' never ends with a blank line.
            Retval = Retval & FormResources.MainResources.GetString("PROM_DATASRC_PRODVERSION") & ": " & DS.ProductVersion
            DS = Nothing

            ' Types not listed here, ConnectString among them, add nothing, so their text ends at
            ' the product version line.
            Select Case _dataSettings.DataSource.DataSourceType
                Case DataSourceTypeEnum.Access, DataSourceTypeEnum.Excel
                    Dim DSS As CDataSourceFile

                    ' The settings object is implicitly converted to the declared class; if it is
                    ' of another type, the conversion throws and the whole description becomes "".
                    DSS = _dataSettings.DataSource.DataSourceSettings
                    Retval = Retval & vbCrLf
                    Retval = Retval & FormResources.MainResources.GetString("PROM_FILENAME") & ": " & DSS.Filename
                    ' The username line is left out when the username is empty, so a file with no
                    ' login gives just the type, product, version and filename lines.
                    If DSS.Username <> "" Then
                        Retval = Retval & vbCrLf
                        Retval = Retval & FormResources.MainResources.GetString("PROM_USERNAME") & ": " & DSS.Username
                    End If
                    DSS = Nothing
                Case DataSourceTypeEnum.Text
                    Dim DSS As CDataSourceFile

                    DSS = _dataSettings.DataSource.DataSourceSettings
                    Retval = Retval & vbCrLf
                    Retval = Retval & FormResources.MainResources.GetString("PROM_FILENAME") & ": " & DSS.Filename & vbCrLf
                    ' Text files report whether the first row is a header, as a localized yes or
                    ' no.
                    If DSS.HasHeader Then
                        Retval = Retval & FormResources.MainResources.GetString("PROM_HEADER") & ": " & FormResources.MainResources.GetString("PROM_YES")
                    Else
                        Retval = Retval & FormResources.MainResources.GetString("PROM_HEADER") & ": " & FormResources.MainResources.GetString("PROM_NO")
                    End If
                    DSS = Nothing
                Case DataSourceTypeEnum.MySQL
                    Dim DSS As CDataSourceMySQL

                    DSS = _dataSettings.DataSource.DataSourceSettings
                    Retval = Retval & vbCrLf
                    Retval = Retval & FormResources.MainResources.GetString("PROM_DB_SERVER") & ": " & DSS.Server & vbCrLf
                    Retval = Retval & FormResources.MainResources.GetString("PROM_DB_NAME") & ": " & DSS.Database & vbCrLf
                    ' Unlike the other database branches, MySQL always shows the username, even
                    ' when it is empty.
                    Retval = Retval & FormResources.MainResources.GetString("PROM_USERNAME") & ": " & DSS.Username
                    DSS = Nothing
                Case DataSourceTypeEnum.Oracle
                    Dim DSS As CDataSourceOracle

                    DSS = _dataSettings.DataSource.DataSourceSettings
                    Retval = Retval & vbCrLf
                    Retval = Retval & FormResources.MainResources.GetString("PROM_DB_NAME") & ": " & DSS.Database & vbCrLf
                    ' With NT login the username is left out; for example, SQL Server with NT
                    ' login ends with server, database and "NT login: yes", while without it a
                    ' "no" line is followed by the username line.
                    If DSS.UseNTLogin Then
                        Retval = Retval & FormResources.MainResources.GetString("PROM_NTLOGIN") & ": " & FormResources.MainResources.GetString("PROM_YES")
                    Else
                        Retval = Retval & FormResources.MainResources.GetString("PROM_NTLOGIN") & ": " & FormResources.MainResources.GetString("PROM_NO") & vbCrLf
                        Retval = Retval & FormResources.MainResources.GetString("PROM_USERNAME") & ": " & DSS.Username
                    End If
                    DSS = Nothing
                Case DataSourceTypeEnum.SQLServer
                    Dim DSS As CDataSourceSQL

                    DSS = _dataSettings.DataSource.DataSourceSettings
                    Retval = Retval & vbCrLf
                    Retval = Retval & FormResources.MainResources.GetString("PROM_DB_SERVER") & ": " & DSS.Server & vbCrLf
                    Retval = Retval & FormResources.MainResources.GetString("PROM_DB_NAME") & ": " & DSS.Database & vbCrLf
                    If DSS.UseNTLogin Then
                        Retval = Retval & FormResources.MainResources.GetString("PROM_NTLOGIN") & ": " & FormResources.MainResources.GetString("PROM_YES")
                    Else
                        Retval = Retval & FormResources.MainResources.GetString("PROM_NTLOGIN") & ": " & FormResources.MainResources.GetString("PROM_NO") & vbCrLf
                        Retval = Retval & FormResources.MainResources.GetString("PROM_USERNAME") & ": " & DSS.Username
                    End If
                    DSS = Nothing
                Case DataSourceTypeEnum.Dbase
                    Dim DSS As CDataSourceFile

                    DSS = _dataSettings.DataSource.DataSourceSettings
                    Retval = Retval & vbCrLf
                    ' For dBase the Filename field is shown under the directory label rather than
                    ' the filename label.
                    Retval = Retval & FormResources.MainResources.GetString("PROM_DIRECTORY") & ": " & DSS.Filename & vbCrLf
                    If DSS.HasHeader Then
                        Retval = Retval & FormResources.MainResources.GetString("PROM_HEADER") & ": " & FormResources.MainResources.GetString("PROM_YES")
                    Else
                        Retval = Retval & FormResources.MainResources.GetString("PROM_HEADER") & ": " & FormResources.MainResources.GetString("PROM_NO")
                    End If
                    DSS = Nothing
            End Select

            Return Retval
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
End Namespace
