''' <summary>
''' Public module fields holding one ImportWizard and one ExportWizard, reachable project-wide.
''' </summary>
Module mdlMain
    Public mainImport As ImportWizard
    Public mainExport As ExportWizard
End Module
