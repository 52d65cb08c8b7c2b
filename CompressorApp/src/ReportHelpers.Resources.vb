' Exposes one shared ResourceManager that reads the eRCM_Points_Report.Translate resources
' embedded in the executing assembly.
Partial Module ReportHelpers
    Public Resources As New System.Resources.ResourceManager("eRCM_Points_Report.Translate", System.Reflection.Assembly.GetExecutingAssembly())
End Module
