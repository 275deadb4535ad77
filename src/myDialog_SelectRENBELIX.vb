''' <summary>
''' Chooses the RENBELIX model of a new project. The caller fills PresetNr with the model names in
''' RENBELIX_Model_e order, preselects one and reads SelectedIndex + 1 as the model.
''' </summary>
Public Class myDialog_SelectRENBELIX : Inherits LANREVIO.MyDialog

End Class
