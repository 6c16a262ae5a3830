Partial Class frmAsset_edit
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnSave_new As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave_exit As System.Windows.Forms.ToolStripButton
    Friend WithEvents labelAssetID As FieldLabel
    Friend WithEvents strAssetID As Controls2.InputTextBox
    Friend WithEvents labelAssetName As FieldLabel
    Friend WithEvents strAssetName As OutlinedComboBox
    Friend WithEvents strAssetType As OutlinedComboBox
    Friend WithEvents labelAssetType As FieldLabel
    Friend WithEvents strModelNumber As Controls2.InputTextBox
    Friend WithEvents labelModelNumber As FieldLabel
    Friend WithEvents strManufacturer As Controls2.InputTextBox
    Friend WithEvents labelManufacturer As FieldLabel
    Friend WithEvents dblQuantity As Controls2.InputTextBox
    Friend WithEvents labelQuantity As FieldLabel
    Friend WithEvents strMeasureUnit As OutlinedComboBox
    Friend WithEvents strGBCode As Controls2.InputTextBox
    Friend WithEvents labelGBCode As FieldLabel
    Friend WithEvents dtmBuildDate As Controls2.InputTextBox
    Friend WithEvents labelBuildDate As FieldLabel
    Friend WithEvents btnInputBuildDate As System.Windows.Forms.Button
    Friend WithEvents dblPrice As Controls2.InputTextBox
    Friend WithEvents labelPrice As FieldLabel
    Friend WithEvents btnInputAccountDate As System.Windows.Forms.Button
    Friend WithEvents dtmAccountDate As Controls2.InputTextBox
    Friend WithEvents labelAccountDate As FieldLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents labelDepreciationMethod As FieldLabel
    Friend WithEvents strDepreciationMethod As OutlinedComboBox
    Friend WithEvents dblSalvageRate As Controls2.InputTextBox
    Friend WithEvents labelSalvageRate As FieldLabel
    Friend WithEvents dblOriginValue As Controls2.InputTextBox
    Friend WithEvents labelOriginValue As FieldLabel
    Friend WithEvents intLifeTime As Controls2.InputTextBox
    Friend WithEvents labelLifeTime As FieldLabel
    Friend WithEvents dblSalvageValue As Controls2.InputTextBox
    Friend WithEvents labelSalvageValue As FieldLabel
End Class
