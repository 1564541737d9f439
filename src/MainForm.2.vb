Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are declared WithEvents, any Handles clause follows the field:
    ''' assigning a new control moves the handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents sectionLabel3 As System.Windows.Forms.Label
    Friend WithEvents sectionLabel4 As System.Windows.Forms.Label
    Friend WithEvents sectionLabel5 As System.Windows.Forms.Label
    Friend WithEvents nameLabel As System.Windows.Forms.Label
    Friend WithEvents statusTextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput0Label As System.Windows.Forms.Label
    Friend WithEvents analogInput1Label As System.Windows.Forms.Label
    Friend WithEvents analogInput2Label As System.Windows.Forms.Label
    Friend WithEvents analogInput3Label As System.Windows.Forms.Label
    Friend WithEvents analogInput4Label As System.Windows.Forms.Label
    Friend WithEvents analogInput5Label As System.Windows.Forms.Label
    Friend WithEvents analogInput6Label As System.Windows.Forms.Label
    Friend WithEvents analogInput7Label As System.Windows.Forms.Label
    Friend WithEvents testButton5 As System.Windows.Forms.Button
    Friend WithEvents serialNumberLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' dataset11 and dataset1 have the same type, Dataset1; a binding sees only the rows of the
    ''' instance its field holds.
    ''' </summary>
    Friend WithEvents dataset11 As Acquisition.Dataset1
    Friend WithEvents dataset1 As Acquisition.Dataset1
    ''' <summary>
    ''' A DataView only filters and sorts its table, so edits made through it change the table's
    ''' rows.
    ''' </summary>
    Friend WithEvents dataView1 As System.Data.DataView
    Friend WithEvents logoButton As System.Windows.Forms.Button
    Friend WithEvents analogInput2TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput3TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput4TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput5TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput6TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput1TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput0TextLabel As System.Windows.Forms.Label
    Friend WithEvents analogInput7TextLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' timer1 is a Windows Forms timer, so its Tick handler runs on the UI thread and may set the
    ''' label texts directly; ticks are not raised while that thread is busy, so a slow handler
    ''' delays the next one.
    ''' </summary>
    Friend WithEvents timer1 As System.Windows.Forms.Timer
    Friend WithEvents dataset31 As Acquisition.Dataset3
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents cardConfigComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents dataView2 As System.Data.DataView
    Friend WithEvents label7 As System.Windows.Forms.Label
    Friend WithEvents configButton As System.Windows.Forms.Button
    Friend WithEvents analogInputsLabel As System.Windows.Forms.Label
    Friend WithEvents label8 As System.Windows.Forms.Label
    Friend WithEvents label6 As System.Windows.Forms.Label
    Friend WithEvents label9 As System.Windows.Forms.Label
    Friend WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents label11 As System.Windows.Forms.Label
    Friend WithEvents label12 As System.Windows.Forms.Label
    Friend WithEvents label13 As System.Windows.Forms.Label
    Friend WithEvents label14 As System.Windows.Forms.Label
    Friend WithEvents newConfigurationButton As System.Windows.Forms.Button
    ''' <summary>
    ''' The check boxes count from 1 to 8 while the analog input labels count from 0 to 7, so code
    ''' matching them by number has to shift by one.
    ''' </summary>
    Friend WithEvents checkBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents checkBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents label15 As System.Windows.Forms.Label
    Friend WithEvents label16 As System.Windows.Forms.Label
    Friend WithEvents label17 As System.Windows.Forms.Label
    Friend WithEvents label18 As System.Windows.Forms.Label
    Friend WithEvents label19 As System.Windows.Forms.Label
    Friend WithEvents label20 As System.Windows.Forms.Label
    Friend WithEvents label21 As System.Windows.Forms.Label
    Friend WithEvents label22 As System.Windows.Forms.Label
    Friend WithEvents label23 As System.Windows.Forms.Label
    Friend WithEvents label24 As System.Windows.Forms.Label
    Friend WithEvents label25 As System.Windows.Forms.Label
    Friend WithEvents label26 As System.Windows.Forms.Label
End Class
