Partial Class Arb_Editor_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents SG4262Radio As RadioButton
    Friend WithEvents SG4222Radio As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents VisaResource As TextBox
    Friend WithEvents ConnectToSG As Button
    Friend WithEvents MemoryopCheck As CheckBox
    Friend WithEvents WaveArith As Button
    Friend WithEvents LongDataDL As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents SaveRecallBox As GroupBox
    Friend WithEvents RecallData As Button
    Friend WithEvents SaveData As Button
    Friend WithEvents OpenFileDialog As OpenFileDialog
    Friend WithEvents SaveFileDialog As SaveFileDialog
    Friend WithEvents InterpoEnableCheck As CheckBox
    Friend WithEvents LineInterpoNext As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents DLOffset As TextBox
    Friend WithEvents DLChOutputOnCheck As CheckBox
    Friend WithEvents DLOK As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ColNo As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents SkipLines As TextBox
    Friend WithEvents ReadCSVFile As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents CsvDataRate As TextBox
    Friend WithEvents MouseYP As TextBox
    Friend WithEvents MouseXP As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents WInterpoUndo As Button
    Friend WithEvents EditWaveRedisp As Button
    Friend WithEvents SGIdnQuery As TextBox
    Friend WithEvents ArbNoUpDown As NumericUpDown
    Friend WithEvents SaveIntMem As CheckBox
    Friend WithEvents ExtMemFileName As TextBox
    Friend WithEvents SaveExtMem As CheckBox
    Friend WithEvents DLLocationCombo As ComboBox
    Friend WithEvents IdnQuery As TextBox
End Class
