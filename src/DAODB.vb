' Reads and writes named properties of the database open in the Access application through DAO. On
' write, a property that does not exist yet is created as a text property. On read, a missing
' property yields the caller's default. Each call fetches CurrentDb itself and releases that COM
' reference in Finally.
Imports dao
Imports System.Runtime.InteropServices


Module DAODB

    Public Sub SetAccessDBProperty(ByRef PropertyName As String, ByRef PropertyValue As String)
        Dim dbThis As Object = AccessApp.CurrentDb
        If Not dbThis Is Nothing Then
            Dim propertyVar As Object
            Dim propertyObj As Object
            Try
                ' Reading the value first raises when the property does not exist, which sends
                ' control to the Catch that creates and appends it.
                propertyVar = dbThis.Properties(PropertyName).Value
                dbThis.Properties(PropertyName).Value = PropertyValue
            Catch
                'Create the property.
                propertyObj = dbThis.CreateProperty(PropertyName, CShort(dao.DataTypeEnum.dbText), PropertyValue)
                dbThis.Properties.Append(propertyObj)
            Finally
                Marshal.ReleaseComObject(dbThis)
                dbThis = Nothing
            End Try
        End If
    End Sub

    Public Function GetAccessDBProperty(ByRef PropertyName As String, Optional ByRef DefaultValue As String = Nothing) As String
        Dim dbThis As dao.Database
        Dim propertyVar As Object
        GetAccessDBProperty = String.Empty
        dbThis = AccessApp.CurrentDb
        If Not dbThis Is Nothing Then
            Try
                propertyVar = dbThis.Properties(PropertyName).Value
                GetAccessDBProperty = CStr(propertyVar)
            Catch
                ' With no default, a missing property returns an empty string, so callers cannot
                ' tell it from an empty value.
                If DefaultValue IsNot Nothing Then
                    GetAccessDBProperty = DefaultValue
                End If
            Finally
                Marshal.ReleaseComObject(dbThis)
                dbThis = Nothing
            End Try
        End If
    End Function

End Module
