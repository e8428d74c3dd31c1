Namespace FenroVel
''' <summary>
''' The port property definitions (PortProperty, PortDesignProperty) as fPortModelProperties and
''' fPortDesignProperties list and rename them. The set is fixed: each property is a column of
''' ExternalPort (InsertPortData), so none is added or deleted.
''' </summary>
Partial Public Class ExternalPortData
    Private Shared Function PropertyTable(ByVal IsDesign As Boolean) As String
        Return If(IsDesign, "PortDesignProperty", "PortProperty")
    End Function
    Public Function GetPropertyDefinitions(ByVal IsDesign As Boolean) As DataTable
        Return mvarHyDrawGenData.GetTable("Select * From " & PropertyTable(IsDesign) & " order by " & If(IsDesign, "PropertyID", "SortKey"))
    End Function
    Public Function IsPropertyDisplayNameExists(ByVal DisplayName As String, ByVal IsDesign As Boolean) As Boolean
        Return CInt(mvarHyDrawGenData.GetValue("Select Count(*) From " & PropertyTable(IsDesign) & " where DisplayName = ?", DisplayName)) > 0
    End Function
    Public Function UpdatePropertyDisplayName(ByVal OldDisplayName As String, ByVal DisplayName As String, ByVal IsDesign As Boolean) As Boolean
        Return mvarHyDrawGenData.Execute("Update " & PropertyTable(IsDesign) & " Set DisplayName = ? where DisplayName = ?", DisplayName, OldDisplayName)
    End Function
End Class
End Namespace
