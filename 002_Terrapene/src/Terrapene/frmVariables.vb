Namespace Terrapene
''' <summary>
''' Kept by TerrapeneFormsClass.VariablesForm; nothing shows it yet.
''' </summary>
Friend Class frmVariables
    Inherits System.Windows.Forms.Form
End Class
End Namespace
