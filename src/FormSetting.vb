''' <summary>
''' Settings dialog: it opens with the current values; OK stores them and writes the settings file,
''' Annulla changes nothing.
''' </summary>
Public Class FormSetting

    ''' <summary>
    ''' Calls InitializeComponent so the combo and check boxes exist before Load fills them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Copies the shared settings into the controls. The check box values are held as text, so Val
    ''' turns each back into a CheckState number; an empty or non-numeric value gives 0, which is
    ''' Unchecked.
    ''' </summary>
    Private Sub FormSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Text = TipoCNC
        ComboBox2.Text = Serial
        ComboBox3.Text = Speed
        ComboBox4.Text = Parity
        ComboBox5.Text = Bit
        ComboBox6.Text = BStop
        ComboBox7.Text = Ctrl
        CheckBox1.CheckState = Val(ChkBox1)
        CheckBox2.CheckState = Val(ChkBox2)
        CheckBox3.CheckState = Val(ChkBox3)
        CheckBox4.CheckState = Val(ChkBox4)
        CheckBox5.CheckState = Val(ChkBox5)
        CheckBox6.CheckState = Val(ChkBox6)
        CheckBox7.CheckState = Val(ChkBox7)
        CheckBox8.CheckState = Val(ChkBox8)
    End Sub

    ''' <summary>
    ''' Copies each control back into the shared settings as typed, storing each CheckState as its
    ''' number in text (a ticked box gives "1"), then writes the settings file with the new values.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TipoCNC = ComboBox1.Text
        Serial = ComboBox2.Text
        Speed = ComboBox3.Text
        Parity = ComboBox4.Text
        Bit = ComboBox5.Text
        BStop = ComboBox6.Text
        Ctrl = ComboBox7.Text
        ChkBox1 = CStr(CheckBox1.CheckState)
        ChkBox2 = CStr(CheckBox2.CheckState)
        ChkBox3 = CStr(CheckBox3.CheckState)
        ChkBox4 = CStr(CheckBox4.CheckState)
        ChkBox5 = CStr(CheckBox5.CheckState)
        ChkBox6 = CStr(CheckBox6.CheckState)
        ChkBox7 = CStr(CheckBox7.CheckState)
        ChkBox8 = CStr(CheckBox8.CheckState)
        WriteVariabili()
    End Sub

End Class
