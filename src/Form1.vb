<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Every control field below is declared WithEvents, so Visual Basic reconnects any Handles
    ''' clause for that field when it is assigned: assigning a new control detaches the handlers
    ''' from the old instance and attaches them to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown's Value property is Decimal, so copying it into one of the Integer fields
    ''' below needs a conversion, and CInt rounds halves to even, so 2.5 becomes 2 and 3.5 becomes
    ''' 4.
    ''' </summary>
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' Because this field is WithEvents, a DataReceived handler can attach with Handles, and
    ''' SerialPort raises DataReceived on a secondary thread rather than the UI thread, so a handler
    ''' that touches the form's controls has to marshal the call back to the UI thread, for example
    ''' with Invoke.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Timer1 through Timer4 are all System.Windows.Forms.Timer, which raises Tick on the UI thread
    ''' through the message loop, so a Tick handler can update controls directly, but a long-running
    ''' handler blocks the form and delays the other timers' ticks.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    ''' <summary>
    ''' Column1 to Column5 are declared as this grid's column types, and only Column2 is a button
    ''' column, so a click on one of its buttons raises the grid's CellContentClick event rather
    ''' than any Button Click event.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown9 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' These column fields are WithEvents like the controls, and the order in which they are added
    ''' to DataGridView1 decides their display order, not the numbers in their names.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown10 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Timer4 As System.Windows.Forms.Timer
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A Dim at class level is Private to Form1, and each field here starts at its type's default
    ''' until assigned: Integer at 0, Boolean at False, String at Nothing.
    ''' </summary>
    Dim tarih_gun As Integer
    Dim tarih As String
    ''' <summary>
    ''' This identifier contains the dotless letter ı, like flex_satır_no below, which Visual Basic
    ''' accepts as an identifier letter; the source file has to stay in an encoding that keeps that
    ''' character, or the two fields stop compiling.
    ''' </summary>
    Dim tag_sayısı As Integer
    Dim excel_kaydettim As Boolean
    ''' <summary>
    ''' In a comma list ending in one As clause, the type applies to every name, so receive_count
    ''' and receive_count_copy are both Integer and both start at 0.
    ''' </summary>
    Dim receive_count, receive_count_copy As Integer
    Dim send_mode As Integer
    Dim flex_satır_no As Integer
    Dim bad_value As Boolean
    Dim excel_drm As Boolean
    Dim hata_cnt As Integer

    ''' <summary>
    ''' Unlike the Private Dim fields around them, these three are Friend, so any code in the same
    ''' assembly can read or write them through a Form1 instance, and each starts as Nothing.
    ''' </summary>
    Friend registers As String
    Friend registers_code As String
    Friend registers_run_code As String
    Dim sayac As Integer

    Dim error_cnt As Integer

    ''' <summary>
    ''' Each of these sixteen lines declares sixteen Integer fields under one As clause, so error_r1
    ''' through error_r256 make 256 separate fields, all starting at 0; they are individual members,
    ''' not an array, so they cannot be reached by index or loop. Visual Basic checks integer
    ''' overflow by default, so adding one past Integer.MaxValue (2147483647) raises
    ''' OverflowException unless that check is turned off in the project.
    ''' </summary>
    Dim error_r1, error_r2, error_r3, error_r4, error_r5, error_r6, error_r7, error_r8, error_r9, error_r10, error_r11, error_r12, error_r13, error_r14, error_r15, error_r16 As Integer
    Dim error_r17, error_r18, error_r19, error_r20, error_r21, error_r22, error_r23, error_r24, error_r25, error_r26, error_r27, error_r28, error_r29, error_r30, error_r31, error_r32 As Integer
    Dim error_r33, error_r34, error_r35, error_r36, error_r37, error_r38, error_r39, error_r40, error_r41, error_r42, error_r43, error_r44, error_r45, error_r46, error_r47, error_r48 As Integer
    Dim error_r49, error_r50, error_r51, error_r52, error_r53, error_r54, error_r55, error_r56, error_r57, error_r58, error_r59, error_r60, error_r61, error_r62, error_r63, error_r64 As Integer
    Dim error_r65, error_r66, error_r67, error_r68, error_r69, error_r70, error_r71, error_r72, error_r73, error_r74, error_r75, error_r76, error_r77, error_r78, error_r79, error_r80 As Integer
    Dim error_r81, error_r82, error_r83, error_r84, error_r85, error_r86, error_r87, error_r88, error_r89, error_r90, error_r91, error_r92, error_r93, error_r94, error_r95, error_r96 As Integer
    Dim error_r97, error_r98, error_r99, error_r100, error_r101, error_r102, error_r103, error_r104, error_r105, error_r106, error_r107, error_r108, error_r109, error_r110, error_r111, error_r112 As Integer
    Dim error_r113, error_r114, error_r115, error_r116, error_r117, error_r118, error_r119, error_r120, error_r121, error_r122, error_r123, error_r124, error_r125, error_r126, error_r127, error_r128 As Integer
    Dim error_r129, error_r130, error_r131, error_r132, error_r133, error_r134, error_r135, error_r136, error_r137, error_r138, error_r139, error_r140, error_r141, error_r142, error_r143, error_r144 As Integer
    Dim error_r145, error_r146, error_r147, error_r148, error_r149, error_r150, error_r151, error_r152, error_r153, error_r154, error_r155, error_r156, error_r157, error_r158, error_r159, error_r160 As Integer
    Dim error_r161, error_r162, error_r163, error_r164, error_r165, error_r166, error_r167, error_r168, error_r169, error_r170, error_r171, error_r172, error_r173, error_r174, error_r175, error_r176 As Integer
    Dim error_r177, error_r178, error_r179, error_r180, error_r181, error_r182, error_r183, error_r184, error_r185, error_r186, error_r187, error_r188, error_r189, error_r190, error_r191, error_r192 As Integer
    Dim error_r193, error_r194, error_r195, error_r196, error_r197, error_r198, error_r199, error_r200, error_r201, error_r202, error_r203, error_r204, error_r205, error_r206, error_r207, error_r208 As Integer
    Dim error_r209, error_r210, error_r211, error_r212, error_r213, error_r214, error_r215, error_r216, error_r217, error_r218, error_r219, error_r220, error_r221, error_r222, error_r223, error_r224 As Integer
    Dim error_r225, error_r226, error_r227, error_r228, error_r229, error_r230, error_r231, error_r232, error_r233, error_r234, error_r235, error_r236, error_r237, error_r238, error_r239, error_r240 As Integer
    Dim error_r241, error_r242, error_r243, error_r244, error_r245, error_r246, error_r247, error_r248, error_r249, error_r250, error_r251, error_r252, error_r253, error_r254, error_r255, error_r256 As Integer

    ''' <summary>
    ''' Ex is typed as the Excel interop Application interface, so the project must reference the
    ''' Excel interop assembly, and Excel itself must be installed on the machine before an instance
    ''' can be created. It holds Nothing until some code assigns it.
    ''' </summary>
    Dim Ex As Microsoft.Office.Interop.Excel.Application
End Class
