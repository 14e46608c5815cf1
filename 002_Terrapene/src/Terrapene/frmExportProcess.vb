Namespace Terrapene
''' <summary>
''' Kept by TerrapeneFormsClass.ExportProcessForm; nothing shows it yet.
''' </summary>
Friend Class frmExportProcess
    Inherits System.Windows.Forms.Form
End Class
End Namespace
