Imports System.Xml.Serialization

Public Class SettingsXmlTests
    Private Shared Function RoundTrip(Of T)(value As T, ByRef xml As String) As T
        Dim ser As New XmlSerializer(GetType(T))
        Using w As New StringWriter()
            ser.Serialize(w, value)
            xml = w.ToString()
        End Using
        Using r As New StringReader(xml)
            Return CType(ser.Deserialize(r), T)
        End Using
    End Function

    <Fact>
    Public Sub DataSourceOfEachKind_KeepsItsSecretEncryptedInXml()
        For Each kind In {DataSourceTypeEnum.Access, DataSourceTypeEnum.ConnectString, DataSourceTypeEnum.SQLServer, DataSourceTypeEnum.Oracle, DataSourceTypeEnum.MySQL}
            Dim ds As New CDataSource()
            ds.DataSourceType = kind
            Dim secret = "pw-" & kind.ToString()
            If kind = DataSourceTypeEnum.ConnectString Then
                ds.DataSourceSettings.ConnectString = secret
            Else
                ds.DataSourceSettings.Password = secret
            End If
            ds.ConnectString = "conn-" & secret
            Dim xml As String = Nothing
            Dim back = RoundTrip(ds, xml)
            Assert.DoesNotContain(secret, xml)
            Assert.Equal(kind, back.DataSourceType)
            Assert.Equal(ds.DataSourceSettings.GetType(), back.DataSourceSettings.GetType())
            Assert.Equal("conn-" & secret, back.ConnectString)
            Assert.Equal(secret, If(kind = DataSourceTypeEnum.ConnectString, back.DataSourceSettings.ConnectString, back.DataSourceSettings.Password))
        Next
    End Sub

    <Fact>
    Public Sub CompareSettings_KeepsItsMapAndOptions()
        Dim s = CompareTests.MakeSettings(Nothing, Nothing)
        s.KeyDelimiter = "|"
        s.AllowMissingKeys = True
        s.DataSettings1 = New DataSettings() With {.Name = "left", .ShowRowNumber = True}
        Dim xml As String = Nothing
        Dim back = RoundTrip(s, xml)
        Assert.Equal("|", back.KeyDelimiter)
        Assert.True(back.AllowMissingKeys)
        Assert.Equal("left", back.DataSettings1.Name)
        Assert.True(back.DataSettings1.ShowRowNumber)
        Dim map = back.CompareMap.DataSettings
        Assert.Equal(2, map.Rows.Count)
        Assert.Equal(CompareMap.MAPPED_YES, map.Rows(0)(CompareMap.DATACOL_KEY))
        Assert.Equal("Name", map.Rows(1)(CompareMap.MAP_COLNAME))
    End Sub
End Class
