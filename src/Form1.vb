' Holds the state of a Windows Forms form: corner coordinates, group tables, file-dialog filters
' and flags. The constructor builds the controls through InitializeComponent, and Dispose releases
' the components container before the base form cleans up.
Option Explicit On
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' A VB array declared with bound 4 has indices 0 through 4, so each of these holds five
    ''' values.
    ''' </summary>
    Public corner_x(4) As Double
    Public corner_y(4) As Double
    Dim bmp As Bitmap
    Dim col_balance(256) As Double 'コントラスト補正用データ
    Dim uux(4) As Double
    Dim vvx(4) As Double
    Dim uuy(4) As Double
    Dim vvy(4) As Double
    Dim aa(4) As Double
    Dim bb(4) As Double
    Public border_x(75, 2) As Integer
    ''' <summary>
    ''' The first dimension runs from 0 to Max_groupe_count inclusive.
    ''' </summary>
    Dim b_or_w(Max_groupe_count, 25) As Short
    Public groupe(Max_groupe_count, 3) As Short
    '【20200324】2500件から500件に変える
    Public seikai_blank_filenam As String = ""
    ''' <summary>
    ''' The filter uses the file dialog format of description and pattern pairs joined by bars,
    ''' while org_f_10 is a single semicolon list of patterns.
    ''' </summary>
    Dim org_f_9 As String = "JPEG(*.jpg)|*.jpg|ビットマップ(*.bmp)|*.bmp|PNG(*.png)|*.png|tif(*.tif*)|*.tif*|pdf(*.pdf)|*.pdf|zip(*.zip)|*.zip"
    Dim org_f_10 As String = "*.bmp;*.jpg;*.jpeg;*.png;*.tif*;*.pdf;*.zip"
    Dim tyudan_flg As Boolean = False
    Dim appdatafolder As String = "ApplicationData"
    Public jouken_kosu As Integer = 0
    Public jouken_tuki_mondai_groupe(20) As Integer
    Public jouken_mondai_groupe(20, 2) As Integer
    Dim pass__ As String = ""
    Dim dialog4_show_count As Integer = 0
    Dim II0OIoO0Oo1l1I0OIo As String = "0"
    Dim bmp_set_flg As Boolean = False
    Dim kaiki_x(100) As Integer
    Dim kaiki_y(100) As Integer
    Dim sekisann_maisu As Integer = 0
    Dim get_pos_cnt As Integer = 0
    Public groupe_count As Integer, kekka_su As Integer
    Public groupe_cng As Boolean, haiten_ok As Boolean
    Dim markunifofile_name As String, tit As String
    Dim grid_flg As Boolean, t_f_flg As Boolean, auto_black_ok As Boolean, b_flg As Boolean, open_seika_flg As Boolean
    Dim pctsource_size As Integer, start_form_width As Integer, start_form_height As Integer
    Dim color_h As Integer, color_s As Integer, color_v As Integer, col_r As Integer, col_g As Integer, col_b As Integer
    Dim def_white As Double
    Const ColorComponentValue As Integer = 255
    Const col_balance_MAX_SU As Integer = 255
    ' What chk_gyou writes for an unmarked cell.
    Const shiro_moji As String = "0"

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' The components container can be Nothing, so it is checked first and disposed only on
            ' an explicit Dispose.
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
