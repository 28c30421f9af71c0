Partial Class C8Form
    Inherits System.Windows.Forms.Form

    Friend WithEvents MusicLb1 As System.Windows.Forms.Label
    Friend WithEvents MusicLb2 As System.Windows.Forms.Label
    Friend WithEvents MusicLb3 As System.Windows.Forms.Label
    Friend WithEvents MicLb2 As System.Windows.Forms.Label
    Friend WithEvents MicLb3 As System.Windows.Forms.Label
    Friend WithEvents MicLb4 As System.Windows.Forms.Label
    Friend WithEvents MicLb5 As System.Windows.Forms.Label
    Friend WithEvents MicLb6 As System.Windows.Forms.Label
    Friend WithEvents MicLb7 As System.Windows.Forms.Label
    Friend WithEvents EffectLb1 As System.Windows.Forms.Label
    Friend WithEvents EffectLb2 As System.Windows.Forms.Label
    Friend WithEvents EffectLb3 As System.Windows.Forms.Label
    Friend WithEvents EffectLb4 As System.Windows.Forms.Label
    Friend WithEvents EffectLb5 As System.Windows.Forms.Label
    Friend WithEvents EffectLb6 As System.Windows.Forms.Label
    Friend WithEvents EffectLb7 As System.Windows.Forms.Label
    Friend WithEvents EffectLb8 As System.Windows.Forms.Label
    Friend WithEvents EffectLb9 As System.Windows.Forms.Label
    Friend WithEvents EffectLb10 As System.Windows.Forms.Label
    Friend WithEvents MainLb1 As System.Windows.Forms.Label
    Friend WithEvents MainLb3 As System.Windows.Forms.Label
    Friend WithEvents MainLb4 As System.Windows.Forms.Label
    Friend WithEvents MainLb5 As System.Windows.Forms.Label
    Friend WithEvents SubLb1 As System.Windows.Forms.Label
    Friend WithEvents SubLb2 As System.Windows.Forms.Label
    Friend WithEvents SubLb3 As System.Windows.Forms.Label
    Friend WithEvents SubLb4 As System.Windows.Forms.Label
    Friend WithEvents SubLb5 As System.Windows.Forms.Label
    Friend WithEvents CenLb1 As System.Windows.Forms.Label
    Friend WithEvents CenLb2 As System.Windows.Forms.Label
    Friend WithEvents CenLb3 As System.Windows.Forms.Label
    Friend WithEvents CenLb4 As System.Windows.Forms.Label
    Friend WithEvents CenLb5 As System.Windows.Forms.Label
    Friend WithEvents SurLb1 As System.Windows.Forms.Label
    Friend WithEvents SurLb3 As System.Windows.Forms.Label
    Friend WithEvents SurLb4 As System.Windows.Forms.Label
    Friend WithEvents SurLb5 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.EchoLockLine = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.MusicPic = New PictureBox()
        Me.SubQEQ2 = New DomainUpDown()
        Me.Table = New System.Windows.Forms.TabControl()
        Me.Music = New System.Windows.Forms.TabPage()
        Me.MusicGrp = New GroupBox()
        Me.MusicBypassEQ = New Button()
        Me.MusicResetEQ = New Button()
        Me.GroupBox7 = New GroupBox()
        Me.FirHighGain = New DomainUpDown()
        Me.DomainUpDown14 = New DomainUpDown()
        Me.FirHighStartFreq = New DomainUpDown()
        Me.FirMidHighGain = New DomainUpDown()
        Me.FirMidHighEndFreq = New DomainUpDown()
        Me.FirMidHighStartFreq = New DomainUpDown()
        Me.FirMidlowGain = New DomainUpDown()
        Me.FirLowGain = New DomainUpDown()
        Me.FirMidlowEndfreq = New DomainUpDown()
        Me.FirLowEndfreq = New DomainUpDown()
        Me.FirMidlowStartfreq = New DomainUpDown()
        Me.DomainUpDown11 = New DomainUpDown()
        Me.GroupBox6 = New GroupBox()
        Me.MusicBypassEQ7 = New CheckBox()
        Me.MusicBypassEQ6 = New CheckBox()
        Me.MusicBypassEQ5 = New CheckBox()
        Me.MusicBypassEQ4 = New CheckBox()
        Me.MusicBypassEQ3 = New CheckBox()
        Me.MusicBypassEQ2 = New CheckBox()
        Me.MusicBypassEQ1 = New CheckBox()
        Me.Label200 = New Label()
        Me.Label11 = New Label()
        Me.Label10 = New Label()
        Me.Label8 = New Label()
        Me.Label7 = New Label()
        Me.Label6 = New Label()
        Me.Label5 = New Label()
        Me.MusicFreqEQ1 = New DomainUpDown()
        Me.MusicFreqEQ2 = New DomainUpDown()
        Me.MusicTypeEQ7 = New DomainUpDown()
        Me.MusicTypeEQ5 = New DomainUpDown()
        Me.MusicQEQ7 = New DomainUpDown()
        Me.MusicQEQ5 = New DomainUpDown()
        Me.MusicGainEQ1 = New DomainUpDown()
        Me.MusicGainEQ7 = New DomainUpDown()
        Me.MusicGainEQ5 = New DomainUpDown()
        Me.MusicFreqEQ7 = New DomainUpDown()
        Me.MusicTypeEQ6 = New DomainUpDown()
        Me.MusicFreqEQ5 = New DomainUpDown()
        Me.MusicQEQ6 = New DomainUpDown()
        Me.MusicTypeEQ4 = New DomainUpDown()
        Me.MusicFreqEQ3 = New DomainUpDown()
        Me.MusicQEQ4 = New DomainUpDown()
        Me.MusicTypeEQ1 = New DomainUpDown()
        Me.MusicFreqEQ6 = New DomainUpDown()
        Me.MusicQEQ1 = New DomainUpDown()
        Me.MusicTypeEQ3 = New DomainUpDown()
        Me.MusicFreqEQ4 = New DomainUpDown()
        Me.MusicQEQ3 = New DomainUpDown()
        Me.MusicGainEQ6 = New DomainUpDown()
        Me.MusicGainEQ4 = New DomainUpDown()
        Me.MusicTypeEQ2 = New DomainUpDown()
        Me.MusicQEQ2 = New DomainUpDown()
        Me.Label9 = New Label()
        Me.MusicGainEQ3 = New DomainUpDown()
        Me.MusicGainEQ2 = New DomainUpDown()
        Me.Mic1 = New System.Windows.Forms.TabPage()
        Me.MicGrp = New GroupBox()
        Me.MicBypassEQ = New Button()
        Me.MicResetEQ = New Button()
        Me.MicPic = New PictureBox()
        Me.GroupBox36 = New GroupBox()
        Me.FeedBack = New ComboBox()
        Me.Label20 = New Label()
        Me.Label19 = New Label()
        Me.Label220 = New Label()
        Me.Label21 = New Label()
        Me.MicHpfTrabar = New TrackBar()
        Me.MicBassTrabar = New TrackBar()
        Me.MicLimGrp = New GroupBox()
        Me.MicLimiterPic = New PictureBox()
        Me.Label18 = New Label()
        Me.Label17 = New Label()
        Me.Label16 = New Label()
        Me.Label23 = New Label()
        Me.Label15 = New Label()
        Me.Label221 = New Label()
        Me.MicKnee = New DomainUpDown()
        Me.MicRatio = New DomainUpDown()
        Me.MicDecTime = New DomainUpDown()
        Me.MicAttTime = New DomainUpDown()
        Me.GroupBox38 = New GroupBox()
        Me.MicBypassEQ7 = New CheckBox()
        Me.MicBypassEQ6 = New CheckBox()
        Me.MicBypassEQ5 = New CheckBox()
        Me.MicBypassEQ4 = New CheckBox()
        Me.MicBypassEQ3 = New CheckBox()
        Me.MicBypassEQ2 = New CheckBox()
        Me.MicBypassEQ1 = New CheckBox()
        Me.Label222 = New Label()
        Me.Label223 = New Label()
        Me.Label224 = New Label()
        Me.Label225 = New Label()
        Me.Label226 = New Label()
        Me.Label227 = New Label()
        Me.Label228 = New Label()
        Me.MicEQ = New Label()
        Me.MicFreqEQ1 = New DomainUpDown()
        Me.MicFreqEQ2 = New DomainUpDown()
        Me.MicTypeEQ7 = New DomainUpDown()
        Me.MicQEQ7 = New DomainUpDown()
        Me.MicTypeEQ5 = New DomainUpDown()
        Me.MicQEQ5 = New DomainUpDown()
        Me.MicGainEQ1 = New DomainUpDown()
        Me.MicGainEQ5 = New DomainUpDown()
        Me.MicFreqEQ7 = New DomainUpDown()
        Me.MicFreqEQ5 = New DomainUpDown()
        Me.MicTypeEQ6 = New DomainUpDown()
        Me.MicQEQ6 = New DomainUpDown()
        Me.MicFreqEQ3 = New DomainUpDown()
        Me.MicTypeEQ4 = New DomainUpDown()
        Me.MicQEQ4 = New DomainUpDown()
        Me.MicTypeEQ1 = New DomainUpDown()
        Me.MicFreqEQ6 = New DomainUpDown()
        Me.MicQEQ1 = New DomainUpDown()
        Me.MicTypeEQ3 = New DomainUpDown()
        Me.MicFreqEQ4 = New DomainUpDown()
        Me.MicQEQ3 = New DomainUpDown()
        Me.MicGainEQ6 = New DomainUpDown()
        Me.MicGainEQ4 = New DomainUpDown()
        Me.Label230 = New Label()
        Me.Label231 = New Label()
        Me.Label232 = New Label()
        Me.MicTypeEQ2 = New DomainUpDown()
        Me.Label233 = New Label()
        Me.MicQEQ2 = New DomainUpDown()
        Me.Label234 = New Label()
        Me.MicGainEQ3 = New DomainUpDown()
        Me.MicGainEQ2 = New DomainUpDown()
        Me.Echo = New System.Windows.Forms.TabPage()
        Me.EffectGrp = New GroupBox()
        Me.EffectBypassEQ = New Button()
        Me.EffectResetEQ = New Button()
        Me.GroupBox3 = New GroupBox()
        Me.GroupBox5 = New GroupBox()
        Me.EchoPhaseR = New Button()
        Me.EchoLRLock = New Button()
        Me.EchoPhaseL = New Button()
        Me.Label28 = New Label()
        Me.Label29 = New Label()
        Me.Label45 = New Label()
        Me.Label37 = New Label()
        Me.Label31 = New Label()
        Me.Label32 = New Label()
        Me.EchoPreDelayR = New DomainUpDown()
        Me.EchoPreDelayL = New DomainUpDown()
        Me.EchoDelayR = New DomainUpDown()
        Me.EchoDelayL = New DomainUpDown()
        Me.EchoRepeatR = New DomainUpDown()
        Me.EchoRepeatL = New DomainUpDown()
        Me.Label24 = New Label()
        Me.EchoVolPhase = New Button()
        Me.Label35 = New Label()
        Me.Label34 = New Label()
        Me.Label33 = New Label()
        Me.EchoLpf = New DomainUpDown()
        Me.EchoHpf = New DomainUpDown()
        Me.EchoVolTrabar = New TrackBar()
        Me.GroupBox4 = New GroupBox()
        Me.EffectBypassEQ3 = New CheckBox()
        Me.EffectBypassEQ2 = New CheckBox()
        Me.EffectBypassEQ1 = New CheckBox()
        Me.Label38 = New Label()
        Me.Label39 = New Label()
        Me.Label40 = New Label()
        Me.EffectEQ = New Label()
        Me.EffectFreqEQ1 = New DomainUpDown()
        Me.EffectFreqEQ2 = New DomainUpDown()
        Me.EffectTypeEQ1 = New DomainUpDown()
        Me.EffectGainEQ1 = New DomainUpDown()
        Me.EffectFreqEQ3 = New DomainUpDown()
        Me.EffectQEQ1 = New DomainUpDown()
        Me.EffectQEQ3 = New DomainUpDown()
        Me.EffectTypeEQ3 = New DomainUpDown()
        Me.EffectTypeEQ2 = New DomainUpDown()
        Me.Label42 = New Label()
        Me.Label43 = New Label()
        Me.Label44 = New Label()
        Me.Label134 = New Label()
        Me.EffectQEQ2 = New DomainUpDown()
        Me.Label187 = New Label()
        Me.EffectGainEQ3 = New DomainUpDown()
        Me.EffectGainEQ2 = New DomainUpDown()
        Me.EffectPic = New PictureBox()
        Me.MainOut = New System.Windows.Forms.TabPage()
        Me.MainGrp = New GroupBox()
        Me.Label80 = New Label()
        Me.MainHpfSlope = New ComboBox()
        Me.MainBypassEQ = New Button()
        Me.MainResetEQ = New Button()
        Me.MainPic = New PictureBox()
        Me.GroupBox9 = New GroupBox()
        Me.Label84 = New Label()
        Me.Label77 = New Label()
        Me.MainWorkMode = New ComboBox()
        Me.Label75 = New Label()
        Me.Label73 = New Label()
        Me.Label50 = New Label()
        Me.MainRevVolPhase = New Button()
        Me.MainEchoVolPhase = New Button()
        Me.MainMicVolPhase = New Button()
        Me.MainMusicVolPhase = New Button()
        Me.MainEchoVolTrabar = New TrackBar()
        Me.MainMicVolTrabar = New TrackBar()
        Me.MainMusicVolTrabar = New TrackBar()
        Me.Label53 = New Label()
        Me.MainRevVolTrabar = New TrackBar()
        Me.Label83 = New Label()
        Me.Label81 = New Label()
        Me.Label82 = New Label()
        Me.Label79 = New Label()
        Me.Label78 = New Label()
        Me.MainLimGrp = New GroupBox()
        Me.MainLimiterPic = New PictureBox()
        Me.Label54 = New Label()
        Me.Label55 = New Label()
        Me.Label56 = New Label()
        Me.Label57 = New Label()
        Me.Label58 = New Label()
        Me.Label59 = New Label()
        Me.MainKneeGain = New DomainUpDown()
        Me.MainRatio = New DomainUpDown()
        Me.MainThrehold = New DomainUpDown()
        Me.MainDecayTIme = New DomainUpDown()
        Me.MainAttTime = New DomainUpDown()
        Me.GroupBox11 = New GroupBox()
        Me.MainBypassEQ7 = New CheckBox()
        Me.MainBypassEQ6 = New CheckBox()
        Me.MainBypassEQ5 = New CheckBox()
        Me.MainBypassEQ4 = New CheckBox()
        Me.MainBypassEQ3 = New CheckBox()
        Me.MainBypassEQ2 = New CheckBox()
        Me.MainBypassEQ1 = New CheckBox()
        Me.Label60 = New Label()
        Me.Label61 = New Label()
        Me.Label62 = New Label()
        Me.Label63 = New Label()
        Me.Label64 = New Label()
        Me.Label65 = New Label()
        Me.Label66 = New Label()
        Me.MainEQ = New Label()
        Me.MainFreqEQ1 = New DomainUpDown()
        Me.MainFreqEQ2 = New DomainUpDown()
        Me.MainTypeEQ1 = New DomainUpDown()
        Me.MainTypeEQ7 = New DomainUpDown()
        Me.MainTypeEQ5 = New DomainUpDown()
        Me.MainTypeEQ6 = New DomainUpDown()
        Me.MainTypeEQ4 = New DomainUpDown()
        Me.MainQEQ7 = New DomainUpDown()
        Me.MainQEQ5 = New DomainUpDown()
        Me.MainGainEQ1 = New DomainUpDown()
        Me.MainGainEQ7 = New DomainUpDown()
        Me.MainGainEQ5 = New DomainUpDown()
        Me.MainFreqEQ7 = New DomainUpDown()
        Me.MainFreqEQ5 = New DomainUpDown()
        Me.MainQEQ6 = New DomainUpDown()
        Me.MainFreqEQ3 = New DomainUpDown()
        Me.MainQEQ4 = New DomainUpDown()
        Me.MainFreqEQ6 = New DomainUpDown()
        Me.MainQEQ1 = New DomainUpDown()
        Me.MainFreqEQ4 = New DomainUpDown()
        Me.MainQEQ3 = New DomainUpDown()
        Me.MainGainEQ6 = New DomainUpDown()
        Me.MainGainEQ4 = New DomainUpDown()
        Me.MainTypeEQ3 = New DomainUpDown()
        Me.MainTypeEQ2 = New DomainUpDown()
        Me.Label68 = New Label()
        Me.Label69 = New Label()
        Me.Label70 = New Label()
        Me.Label71 = New Label()
        Me.MainQEQ2 = New DomainUpDown()
        Me.Label72 = New Label()
        Me.MainGainEQ3 = New DomainUpDown()
        Me.MainGainEQ2 = New DomainUpDown()
        Me.MainMuteR = New Button()
        Me.MainMuteL = New Button()
        Me.MainDelayR = New DomainUpDown()
        Me.MainDelayL = New DomainUpDown()
        Me.MainHpf = New DomainUpDown()
        Me.CenOut = New System.Windows.Forms.TabPage()
        Me.CenGrp = New GroupBox()
        Me.Label85 = New Label()
        Me.CenHpfSlope = New ComboBox()
        Me.CenBypassEQ = New Button()
        Me.CenResetEQ = New Button()
        Me.CenPic = New PictureBox()
        Me.GroupBox13 = New GroupBox()
        Me.Label86 = New Label()
        Me.Label87 = New Label()
        Me.CenWorkMode = New ComboBox()
        Me.Label88 = New Label()
        Me.Label89 = New Label()
        Me.Label90 = New Label()
        Me.CenRevVolPhase = New Button()
        Me.CenEchoVolPhase = New Button()
        Me.CenMicVolPhase = New Button()
        Me.CenMusicVolPhase = New Button()
        Me.CenEchoVolTrabar = New TrackBar()
        Me.CenMicVolTrabar = New TrackBar()
        Me.CenMusicVolTrabar = New TrackBar()
        Me.Label95 = New Label()
        Me.CenRevVolTrabar = New TrackBar()
        Me.Label99 = New Label()
        Me.Label100 = New Label()
        Me.Label101 = New Label()
        Me.CenLimGrp = New GroupBox()
        Me.CenLimiterPic = New PictureBox()
        Me.Label102 = New Label()
        Me.Label103 = New Label()
        Me.Label104 = New Label()
        Me.Label105 = New Label()
        Me.Label106 = New Label()
        Me.Label107 = New Label()
        Me.CenKneeGain = New DomainUpDown()
        Me.CenRatio = New DomainUpDown()
        Me.CenThrehold = New DomainUpDown()
        Me.CenDecayTime = New DomainUpDown()
        Me.CenAttTime = New DomainUpDown()
        Me.GroupBox15 = New GroupBox()
        Me.CenBypassEQ7 = New CheckBox()
        Me.CenBypassEQ6 = New CheckBox()
        Me.CenBypassEQ5 = New CheckBox()
        Me.CenBypassEQ4 = New CheckBox()
        Me.CenBypassEQ3 = New CheckBox()
        Me.CenBypassEQ2 = New CheckBox()
        Me.CenBypassEQ1 = New CheckBox()
        Me.Label108 = New Label()
        Me.Label109 = New Label()
        Me.Label111 = New Label()
        Me.Label113 = New Label()
        Me.Label114 = New Label()
        Me.Label115 = New Label()
        Me.Label116 = New Label()
        Me.CenEQ = New Label()
        Me.CenFreqEQ1 = New DomainUpDown()
        Me.CenFreqEQ2 = New DomainUpDown()
        Me.CenTypeEQ1 = New DomainUpDown()
        Me.CenTypeEQ7 = New DomainUpDown()
        Me.CenTypeEQ5 = New DomainUpDown()
        Me.CenTypeEQ6 = New DomainUpDown()
        Me.CenTypeEQ4 = New DomainUpDown()
        Me.CenQEQ7 = New DomainUpDown()
        Me.CenQEQ5 = New DomainUpDown()
        Me.CenGainEQ1 = New DomainUpDown()
        Me.CenGainEQ7 = New DomainUpDown()
        Me.CenGainEQ5 = New DomainUpDown()
        Me.CenFreqEQ7 = New DomainUpDown()
        Me.CenFreqEQ5 = New DomainUpDown()
        Me.CenQEQ6 = New DomainUpDown()
        Me.CenFreqEQ3 = New DomainUpDown()
        Me.CenQEQ4 = New DomainUpDown()
        Me.CenFreqEQ6 = New DomainUpDown()
        Me.CenQEQ1 = New DomainUpDown()
        Me.CenFreqEQ4 = New DomainUpDown()
        Me.CenQEQ3 = New DomainUpDown()
        Me.CenGainEQ6 = New DomainUpDown()
        Me.CenGainEQ4 = New DomainUpDown()
        Me.CenTypeEQ3 = New DomainUpDown()
        Me.CenTypeEQ2 = New DomainUpDown()
        Me.Label118 = New Label()
        Me.Label165 = New Label()
        Me.Label166 = New Label()
        Me.Label167 = New Label()
        Me.CenQEQ2 = New DomainUpDown()
        Me.Label168 = New Label()
        Me.CenGainEQ3 = New DomainUpDown()
        Me.CenGainEQ2 = New DomainUpDown()
        Me.CenMute = New Button()
        Me.CenDelay = New DomainUpDown()
        Me.CenHpf = New DomainUpDown()
        Me.SubOut = New System.Windows.Forms.TabPage()
        Me.SubGrp = New GroupBox()
        Me.SubLpfQ = New ComboBox()
        Me.SubLpfSlope = New ComboBox()
        Me.SubHpfQ = New ComboBox()
        Me.SubHpfSlope = New ComboBox()
        Me.SubBypassEQ = New Button()
        Me.SubResetEQ1 = New Button()
        Me.SubPic = New PictureBox()
        Me.Label12 = New Label()
        Me.GroupBox17 = New GroupBox()
        Me.Label97 = New Label()
        Me.SubWorkMode = New ComboBox()
        Me.Label119 = New Label()
        Me.Label120 = New Label()
        Me.SubMicVolPhase = New Button()
        Me.SubMusicVolPhase = New Button()
        Me.Label131 = New Label()
        Me.Label133 = New Label()
        Me.SubMicVolTrabar = New TrackBar()
        Me.SubMusicVolTrabar = New TrackBar()
        Me.Label125 = New Label()
        Me.SubMute = New Button()
        Me.SubDelay = New DomainUpDown()
        Me.Label110 = New Label()
        Me.Label98 = New Label()
        Me.Label96 = New Label()
        Me.Label135 = New Label()
        Me.SubLimGrp = New GroupBox()
        Me.SubLimiterPic = New PictureBox()
        Me.Label136 = New Label()
        Me.Label137 = New Label()
        Me.Label138 = New Label()
        Me.Label139 = New Label()
        Me.Label140 = New Label()
        Me.Label163 = New Label()
        Me.SubKneeGain = New DomainUpDown()
        Me.SubRatio = New DomainUpDown()
        Me.SubThrehold = New DomainUpDown()
        Me.SubDecayTime = New DomainUpDown()
        Me.SubAttTime = New DomainUpDown()
        Me.SubLpf = New DomainUpDown()
        Me.GroupBox19 = New GroupBox()
        Me.SubBypassEQ5 = New CheckBox()
        Me.SubBypassEQ4 = New CheckBox()
        Me.SubBypassEQ3 = New CheckBox()
        Me.SubBypassEQ2 = New CheckBox()
        Me.SubBypassEQ1 = New CheckBox()
        Me.Label170 = New Label()
        Me.Label175 = New Label()
        Me.Label176 = New Label()
        Me.Label177 = New Label()
        Me.Label178 = New Label()
        Me.SubEQ = New Label()
        Me.SubFreqEQ1 = New DomainUpDown()
        Me.SubFreqEQ2 = New DomainUpDown()
        Me.SubTypeEQ1 = New DomainUpDown()
        Me.SubTypeEQ5 = New DomainUpDown()
        Me.SubTypeEQ4 = New DomainUpDown()
        Me.SubQEQ5 = New DomainUpDown()
        Me.SubGainEQ1 = New DomainUpDown()
        Me.SubGainEQ5 = New DomainUpDown()
        Me.SubFreqEQ5 = New DomainUpDown()
        Me.SubFreqEQ3 = New DomainUpDown()
        Me.SubQEQ4 = New DomainUpDown()
        Me.SubQEQ1 = New DomainUpDown()
        Me.SubFreqEQ4 = New DomainUpDown()
        Me.SubQEQ3 = New DomainUpDown()
        Me.SubGainEQ4 = New DomainUpDown()
        Me.SubTypeEQ3 = New DomainUpDown()
        Me.SubTypeEQ2 = New DomainUpDown()
        Me.Label180 = New Label()
        Me.Label181 = New Label()
        Me.Label182 = New Label()
        Me.Label188 = New Label()
        Me.Label190 = New Label()
        Me.SubGainEQ3 = New DomainUpDown()
        Me.SubGainEQ2 = New DomainUpDown()
        Me.SubHpf = New DomainUpDown()
        Me.SurOut = New System.Windows.Forms.TabPage()
        Me.SurGrp = New GroupBox()
        Me.Label126 = New Label()
        Me.SurHpfSlope = New ComboBox()
        Me.SurBypassEQ = New Button()
        Me.SurResetEQ = New Button()
        Me.SurPic = New PictureBox()
        Me.GroupBox21 = New GroupBox()
        Me.Label128 = New Label()
        Me.Label130 = New Label()
        Me.SurWorkMode = New ComboBox()
        Me.Label132 = New Label()
        Me.Label141 = New Label()
        Me.Label142 = New Label()
        Me.SurRevVolPhase = New Button()
        Me.SurEchoVolPhase = New Button()
        Me.SurMicVolPhase = New Button()
        Me.SurMusicVolPhase = New Button()
        Me.SurEchoVolTrabar = New TrackBar()
        Me.SurMicVolTrabar = New TrackBar()
        Me.SurMusicVolTrabar = New TrackBar()
        Me.Label147 = New Label()
        Me.SurRevVolTrabar = New TrackBar()
        Me.Label148 = New Label()
        Me.Label149 = New Label()
        Me.Label150 = New Label()
        Me.Label151 = New Label()
        Me.Label152 = New Label()
        Me.SurLimGrp = New GroupBox()
        Me.SurLimiterPic = New PictureBox()
        Me.Label153 = New Label()
        Me.Label155 = New Label()
        Me.Label157 = New Label()
        Me.Label158 = New Label()
        Me.Label159 = New Label()
        Me.Label160 = New Label()
        Me.SurKneeGain = New DomainUpDown()
        Me.SurRatio = New DomainUpDown()
        Me.SurThrehold = New DomainUpDown()
        Me.SurDecayTime = New DomainUpDown()
        Me.SurAttTime = New DomainUpDown()
        Me.GroupBox23 = New GroupBox()
        Me.SurBypassEQ7 = New CheckBox()
        Me.SurBypassEQ6 = New CheckBox()
        Me.SurBypassEQ5 = New CheckBox()
        Me.SurBypassEQ4 = New CheckBox()
        Me.SurBypassEQ3 = New CheckBox()
        Me.SurBypassEQ2 = New CheckBox()
        Me.SurBypassEQ1 = New CheckBox()
        Me.Label161 = New Label()
        Me.Label162 = New Label()
        Me.Label171 = New Label()
        Me.Label172 = New Label()
        Me.Label173 = New Label()
        Me.Label174 = New Label()
        Me.Label184 = New Label()
        Me.SurEQ = New Label()
        Me.SurFreqEQ1 = New DomainUpDown()
        Me.SurFreqEQ2 = New DomainUpDown()
        Me.SurTypeEQ1 = New DomainUpDown()
        Me.SurTypeEQ7 = New DomainUpDown()
        Me.SurTypeEQ5 = New DomainUpDown()
        Me.SurTypeEQ6 = New DomainUpDown()
        Me.SurTypeEQ4 = New DomainUpDown()
        Me.SurQEQ7 = New DomainUpDown()
        Me.SurQEQ5 = New DomainUpDown()
        Me.SurGainEQ1 = New DomainUpDown()
        Me.SurGainEQ7 = New DomainUpDown()
        Me.SurGainEQ5 = New DomainUpDown()
        Me.SurFreqEQ7 = New DomainUpDown()
        Me.SurFreqEQ5 = New DomainUpDown()
        Me.SurQEQ6 = New DomainUpDown()
        Me.SurFreqEQ3 = New DomainUpDown()
        Me.SurQEQ4 = New DomainUpDown()
        Me.SurFreqEQ6 = New DomainUpDown()
        Me.SurQEQ1 = New DomainUpDown()
        Me.SurFreqEQ4 = New DomainUpDown()
        Me.SurQEQ3 = New DomainUpDown()
        Me.SurGainEQ6 = New DomainUpDown()
        Me.SurGainEQ4 = New DomainUpDown()
        Me.SurTypeEQ3 = New DomainUpDown()
        Me.SurTypeEQ2 = New DomainUpDown()
        Me.Label192 = New Label()
        Me.Label193 = New Label()
        Me.Label194 = New Label()
        Me.Label195 = New Label()
        Me.SurQEQ2 = New DomainUpDown()
        Me.Label196 = New Label()
        Me.SurGainEQ3 = New DomainUpDown()
        Me.SurGainEQ2 = New DomainUpDown()
        Me.SurMuteR = New Button()
        Me.SurMuteL = New Button()
        Me.SurDelayR = New DomainUpDown()
        Me.SurDelayL = New DomainUpDown()
        Me.SurHpf = New DomainUpDown()
        Me.MusicVolTrack = New TrackBar()
        Me.MicVolTrack = New TrackBar()
        Me.EffectVolTrack = New TrackBar()
        Me.Label13 = New Label()
        Me.Label154 = New Label()
        Me.Label156 = New Label()
        Me.Panel1 = New Panel()
        Me.MicGainEQ7 = New DomainUpDown()
        Me.MicBypassEQ15 = New CheckBox()
        Me.MicBypassEQ14 = New CheckBox()
        Me.MicBypassEQ13 = New CheckBox()
        Me.MicBypassEQ12 = New CheckBox()
        Me.MicBypassEQ11 = New CheckBox()
        Me.MicBypassEQ10 = New CheckBox()
        Me.MicBypassEQ9 = New CheckBox()
        Me.MicBypassEQ8 = New CheckBox()
        Me.Label92 = New Label()
        Me.Label36 = New Label()
        Me.Label49 = New Label()
        Me.Label51 = New Label()
        Me.Label52 = New Label()
        Me.Label74 = New Label()
        Me.Label76 = New Label()
        Me.Label91 = New Label()
        Me.MicFreqEQ8 = New DomainUpDown()
        Me.MicFreqEQ9 = New DomainUpDown()
        Me.MicTypeEQ15 = New DomainUpDown()
        Me.MicTypeEQ14 = New DomainUpDown()
        Me.MicQEQ15 = New DomainUpDown()
        Me.MicQEQ14 = New DomainUpDown()
        Me.MicTypeEQ12 = New DomainUpDown()
        Me.MicQEQ12 = New DomainUpDown()
        Me.MicGainEQ8 = New DomainUpDown()
        Me.MicGainEQ15 = New DomainUpDown()
        Me.MicGainEQ14 = New DomainUpDown()
        Me.MicGainEQ12 = New DomainUpDown()
        Me.MicFreqEQ15 = New DomainUpDown()
        Me.MicFreqEQ14 = New DomainUpDown()
        Me.MicFreqEQ12 = New DomainUpDown()
        Me.MicTypeEQ13 = New DomainUpDown()
        Me.MicQEQ13 = New DomainUpDown()
        Me.MicFreqEQ10 = New DomainUpDown()
        Me.MicTypeEQ11 = New DomainUpDown()
        Me.MicQEQ11 = New DomainUpDown()
        Me.MicTypeEQ8 = New DomainUpDown()
        Me.MicFreqEQ13 = New DomainUpDown()
        Me.MicQEQ8 = New DomainUpDown()
        Me.MicTypeEQ10 = New DomainUpDown()
        Me.MicFreqEQ11 = New DomainUpDown()
        Me.MicQEQ10 = New DomainUpDown()
        Me.MicGainEQ13 = New DomainUpDown()
        Me.MicGainEQ11 = New DomainUpDown()
        Me.MicTypeEQ9 = New DomainUpDown()
        Me.MicQEQ9 = New DomainUpDown()
        Me.MicGainEQ10 = New DomainUpDown()
        Me.MicGainEQ9 = New DomainUpDown()
        Me.FirEQReset = New Button()
        Me.EchoLockRect = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.SysControl = New System.Windows.Forms.TabPage()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ChangeL6PresetGrp = New GroupBox()
        Me.SavePreset = New Button()
        Me.RecallPreset = New Button()
        Me.PcPresetGrp = New GroupBox()
        Me.VolSetGrp = New GroupBox()
        Me.FlowPic = New System.Windows.Forms.TabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.SaveParaToPC = New Button()
        Me.StartAtPreset = New Button()
        Me.Label215 = New Label()
        Me.Label263 = New Label()
        Me.Label250 = New Label()
        Me.低音输出 = New Label()
        Me.Label238 = New Label()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape15 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape13 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape12 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape11 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape10 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape9 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape8 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label246 = New Label()
        Me.LineShape17 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Music2 = New Panel()
        Me.LineShape14 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.DeleteDevicePreset = New Button()
        Me.DeleteAllPreset = New Button()
        Me.Label235 = New Label()
        Me.Panel3 = New Panel()
        Me.Label217 = New Label()
        Me.Panel4 = New Panel()
        Me.Label218 = New Label()
        Me.Panel5 = New Panel()
        Me.Label216 = New Label()
        Me.Panel6 = New Panel()
        Me.Label219 = New Label()
        Me.Panel7 = New Panel()
        Me.Label229 = New Label()
        Me.LineShape32 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Panel8 = New Panel()
        Me.Label236 = New Label()
        Me.GroupBox24 = New GroupBox()
        Me.Label237 = New Label()
        Me.Label239 = New Label()
        Me.MusicHpf = New DomainUpDown()
        Me.MusicHpfSlope = New ComboBox()
        Me.Rev = New System.Windows.Forms.TabPage()
        Me.RevGrp = New GroupBox()
        Me.GroupBox27 = New GroupBox()
        Me.Label247 = New Label()
        Me.Label248 = New Label()
        Me.Label249 = New Label()
        Me.Label251 = New Label()
        Me.Label253 = New Label()
        Me.Label254 = New Label()
        Me.GroupBox29 = New GroupBox()
        Me.Label259 = New Label()
        Me.Label260 = New Label()
        Me.Label261 = New Label()
        Me.Label262 = New Label()
        Me.Label264 = New Label()
        Me.Label265 = New Label()
        Me.Label266 = New Label()
        Me.Label267 = New Label()
        Me.Label268 = New Label()
        Me.RevPic = New PictureBox()
        Me.Label252 = New Label()
        Me.RevBypassEQ3 = New CheckBox()
        Me.RevBypassEQ2 = New CheckBox()
        Me.RevBypassEQ1 = New CheckBox()
        Me.RevFreqEQ1 = New DomainUpDown()
        Me.RevFreqEQ2 = New DomainUpDown()
        Me.RevTypeEQ1 = New DomainUpDown()
        Me.RevGainEQ1 = New DomainUpDown()
        Me.RevFreqEQ3 = New DomainUpDown()
        Me.RevQEQ1 = New DomainUpDown()
        Me.RevQEQ3 = New DomainUpDown()
        Me.RevTypeEQ3 = New DomainUpDown()
        Me.RevTypeEQ2 = New DomainUpDown()
        Me.RevQEQ2 = New DomainUpDown()
        Me.RevGainEQ3 = New DomainUpDown()
        Me.RevGainEQ2 = New DomainUpDown()
        Me.RevDirectVolLable = New TextBox()
        Me.RevVolLable = New TextBox()
        Me.RevDirectVolPhase = New Button()
        Me.RevVolPhase = New Button()
        Me.RevTime = New DomainUpDown()
        Me.RevPreDelay = New DomainUpDown()
        Me.RevLpf = New DomainUpDown()
        Me.RevHpf = New DomainUpDown()
        Me.RevDirectVolTrabar = New TrackBar()
        Me.RevVolTrabar = New TrackBar()
        Me.RevEQBypass = New Button()
        Me.RevEQReset = New Button()
        Me.Sur2 = New Panel()
        Me.SurLb2 = New Label()
        Me.Main2 = New Panel()
        Me.MainLb2 = New Label()
        Me.串口联机 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SerialPort1 = New Stubs.SerialPortEx(Me.components)
        Me.PitchShiftLable = New TextBox()
        Me.Label1 = New Label()
        Me.PitchShift = New TrackBar()
        Me.MicEffVolLable = New TextBox()
        Me.Label25 = New Label()
        Me.MicEffVol = New TrackBar()
        Me.Mic2EffVolLable = New TextBox()
        Me.Label26 = New Label()
        Me.Mic2EffVol = New TrackBar()
        Me.MicMaxVolLb = New Label()
        Me.MusicMaxVolLb = New Label()
        Me.EffectStVolLb = New Label()
        Me.MicStVolLb = New Label()
        Me.Label112 = New Label()
        Me.EffectMaxVolTb = New TrackBar()
        Me.MicMaxVolTb = New TrackBar()
        Me.MusicMaxVolTb = New TrackBar()
        Me.Label144 = New Label()
        Me.Label122 = New Label()
        Me.Label124 = New Label()
        Me.EffectStVolTb = New TrackBar()
        Me.MicStVolTb = New TrackBar()
        Me.MusicStVolTb = New TrackBar()
        Me.Label129 = New Label()
        Me.Label121 = New Label()
        Me.Label93 = New Label()
        Me.MusicStVolLb = New Label()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.HelpTool = New System.Windows.Forms.ToolTip(Me.components)
        Me.DeletePreset = New Button()
        Me.RecallPresetFromPc = New Button()
        Me.FirByass = New RadioButton()
        Me.FirNoByass = New RadioButton()
        Me.ModifyKeySure = New Button()
        Me.NewKeySure = New TextBox()
        Me.OldKey = New TextBox()
        Me.NewKeyLb = New Label()
        Me.NewKeySureLb = New Label()
        Me.OldKeyLb = New Label()
        Me.NewKey = New TextBox()
        Me.AdminMode = New RadioButton()
        Me.UserMode = New RadioButton()
        Me.Label94 = New Label()
        Me.Label123 = New Label()
        Me.Label127 = New Label()
        Me.Label143 = New Label()
        Me.MicThreshold = New DomainUpDown()
        Me.KeyChangeGrp = New GroupBox()
        Me.SelectUserAdminModeGroup = New GroupBox()
        Me.FirGain = New Label()
        Me.FirEnd = New Label()
        Me.FirStart = New Label()
        Me.FirHigh = New Label()
        Me.FirMidHigh = New Label()
        Me.FirMidLow = New Label()
        Me.FirLow = New Label()
        Me.Label14 = New Label()
        Me.MusicEQ = New Label()
        Me.MusicType = New Label()
        Me.MusicQ = New Label()
        Me.MusicGain = New Label()
        Me.MusicFreq = New Label()
        Me.LineShape23 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape22 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.联机ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.USB联机 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WIFI联机 = New System.Windows.Forms.ToolStripMenuItem()
        Me.离线操作ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.开启帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关闭帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.关于ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MusicVolLbMute = New Button()
        Me.MicVolLbMute = New Button()
        Me.EffectVolLbMute = New Button()
        Me.CustomerMode = New RadioButton()
        Me.EchoVolLable = New TextBox()
        Me.MainEchoVolLable = New TextBox()
        Me.MainRevVolLable = New TextBox()
        Me.MainMicVolLable = New TextBox()
        Me.MainMusicVolLable = New TextBox()
        Me.CenMusicVolLable = New TextBox()
        Me.CenMicVolLable = New TextBox()
        Me.CenEchoVolLable = New TextBox()
        Me.CenRevVolLable = New TextBox()
        Me.SubMusicVolLable = New TextBox()
        Me.SubMicVolLable = New TextBox()
        Me.SurMusicVolLable = New TextBox()
        Me.SurMicVolLable = New TextBox()
        Me.SurEchoVolLable = New TextBox()
        Me.SurRevVolLable = New TextBox()
        Me.MicBassLable = New TextBox()
        Me.MicHpfLable = New TextBox()
        Me.GroupBox1 = New GroupBox()
        Me.GroupBox8 = New GroupBox()
        Me.GroupBox10 = New GroupBox()
        Me.GroupBox12 = New GroupBox()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.EchoDirectVolLable = New TextBox()
        Me.EchoDirectVolTrabar = New TrackBar()
        Me.Label2 = New Label()
        Me.EchoDirectVolPhase = New Button()
        Me.MusicVolLb = New Label()
        Me.MicVolLb = New Label()
        Me.EffectVolLb = New Label()
        Me.EffectStVolOn = New CheckBox()
        Me.MicStVolOn = New CheckBox()
        Me.MusicStVolOn = New CheckBox()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.PresetTextBox = New TextBox()
        Me.PresetNoTextBox = New TextBox()
        Me.ButtonAdd = New Button()
        Me.ButtonMus = New Button()
        Me.GroupBox14 = New GroupBox()
        Me.GroupBox31 = New GroupBox()
        Me.MusicBassLable = New TextBox()
        Me.Label3 = New Label()
        Me.MusicBassTrabar = New TrackBar()
        Me.MusicWkMd = New Label()
        Me.Label22 = New Label()
        Me.MusicInGain = New Label()
        Me.MusicInSel = New Label()
        Me.MusicInput1 = New RadioButton()
        Me.MusicInput2 = New RadioButton()
        Me.MusicInputGain = New ComboBox()
        Me.MusicWorkMode = New ComboBox()
        Me.MinLb = New Label()
        Me.MidLb = New Label()
        Me.MaxLb = New Label()
        Me.Label4 = New Label()
        Me.EchoPic = New PictureBox()
        Me.TrackBarAddMus = New CSharpWin.TrackBarEx()
        Me.MIC22 = New System.Windows.Forms.TabPage()
        Me.Mic2Grp = New GroupBox()
        Me.GroupBox18 = New GroupBox()
        Me.Label30 = New Label()
        Me.Label41 = New Label()
        Me.Label67 = New Label()
        Me.Label117 = New Label()
        Me.Mic2LimGrp = New GroupBox()
        Me.Label145 = New Label()
        Me.Label146 = New Label()
        Me.Label164 = New Label()
        Me.Label169 = New Label()
        Me.Label179 = New Label()
        Me.Label183 = New Label()
        Me.GroupBox22 = New GroupBox()
        Me.Panel2 = New Panel()
        Me.Label185 = New Label()
        Me.Label186 = New Label()
        Me.Label199 = New Label()
        Me.Label201 = New Label()
        Me.Label202 = New Label()
        Me.Label203 = New Label()
        Me.Label204 = New Label()
        Me.Label205 = New Label()
        Me.Label206 = New Label()
        Me.Label207 = New Label()
        Me.Label208 = New Label()
        Me.Label209 = New Label()
        Me.Label210 = New Label()
        Me.Label211 = New Label()
        Me.Label212 = New Label()
        Me.Label213 = New Label()
        Me.Label214 = New Label()
        Me.Mic2BypassEQ15 = New CheckBox()
        Me.Mic2BypassEQ14 = New CheckBox()
        Me.Mic2BypassEQ13 = New CheckBox()
        Me.Mic2BypassEQ12 = New CheckBox()
        Me.Mic2BypassEQ11 = New CheckBox()
        Me.EffectMaxVolLb = New Label()
        Me.Mic2BypassEQ10 = New CheckBox()
        Me.Mic2BypassEQ9 = New CheckBox()
        Me.Mic2BypassEQ8 = New CheckBox()
        Me.Label189 = New Label()
        Me.Label191 = New Label()
        Me.Label197 = New Label()
        Me.Label198 = New Label()
        Me.Mic2FreqEQ8 = New DomainUpDown()
        Me.Mic2FreqEQ9 = New DomainUpDown()
        Me.Mic2TypeEQ15 = New DomainUpDown()
        Me.Mic2TypeEQ14 = New DomainUpDown()
        Me.Mic2QEQ15 = New DomainUpDown()
        Me.Mic2QEQ14 = New DomainUpDown()
        Me.Mic2TypeEQ12 = New DomainUpDown()
        Me.Mic2QEQ12 = New DomainUpDown()
        Me.Mic2GainEQ8 = New DomainUpDown()
        Me.Mic2GainEQ15 = New DomainUpDown()
        Me.Mic2GainEQ14 = New DomainUpDown()
        Me.Mic2GainEQ12 = New DomainUpDown()
        Me.Mic2FreqEQ15 = New DomainUpDown()
        Me.Mic2FreqEQ14 = New DomainUpDown()
        Me.Mic2FreqEQ12 = New DomainUpDown()
        Me.Mic2TypeEQ13 = New DomainUpDown()
        Me.Mic2QEQ13 = New DomainUpDown()
        Me.Mic2FreqEQ10 = New DomainUpDown()
        Me.Mic2TypeEQ11 = New DomainUpDown()
        Me.Mic2QEQ11 = New DomainUpDown()
        Me.Mic2TypeEQ8 = New DomainUpDown()
        Me.Mic2FreqEQ13 = New DomainUpDown()
        Me.Mic2QEQ8 = New DomainUpDown()
        Me.Mic2TypeEQ10 = New DomainUpDown()
        Me.Mic2FreqEQ11 = New DomainUpDown()
        Me.Mic2QEQ10 = New DomainUpDown()
        Me.Mic2GainEQ13 = New DomainUpDown()
        Me.Mic2GainEQ11 = New DomainUpDown()
        Me.Mic2TypeEQ9 = New DomainUpDown()
        Me.Mic2QEQ9 = New DomainUpDown()
        Me.Mic2GainEQ10 = New DomainUpDown()
        Me.Mic2GainEQ9 = New DomainUpDown()
        Me.Mic2BypassEQ7 = New CheckBox()
        Me.Mic2BypassEQ6 = New CheckBox()
        Me.Mic2BypassEQ5 = New CheckBox()
        Me.Mic2BypassEQ4 = New CheckBox()
        Me.Mic2BypassEQ3 = New CheckBox()
        Me.Mic2BypassEQ2 = New CheckBox()
        Me.Mic2BypassEQ1 = New CheckBox()
        Me.Mic2FreqEQ1 = New DomainUpDown()
        Me.Mic2FreqEQ2 = New DomainUpDown()
        Me.Mic2TypeEQ7 = New DomainUpDown()
        Me.Mic2QEQ7 = New DomainUpDown()
        Me.Mic2TypeEQ5 = New DomainUpDown()
        Me.Mic2QEQ5 = New DomainUpDown()
        Me.Mic2GainEQ1 = New DomainUpDown()
        Me.Mic2GainEQ7 = New DomainUpDown()
        Me.Mic2GainEQ5 = New DomainUpDown()
        Me.Mic2FreqEQ7 = New DomainUpDown()
        Me.Mic2FreqEQ5 = New DomainUpDown()
        Me.Mic2TypeEQ6 = New DomainUpDown()
        Me.Mic2QEQ6 = New DomainUpDown()
        Me.Mic2FreqEQ3 = New DomainUpDown()
        Me.Mic2TypeEQ4 = New DomainUpDown()
        Me.Mic2QEQ4 = New DomainUpDown()
        Me.Mic2TypeEQ1 = New DomainUpDown()
        Me.Mic2FreqEQ6 = New DomainUpDown()
        Me.Mic2QEQ1 = New DomainUpDown()
        Me.Mic2TypeEQ3 = New DomainUpDown()
        Me.Mic2FreqEQ4 = New DomainUpDown()
        Me.Mic2QEQ3 = New DomainUpDown()
        Me.Mic2GainEQ6 = New DomainUpDown()
        Me.Mic2GainEQ4 = New DomainUpDown()
        Me.Mic2TypeEQ2 = New DomainUpDown()
        Me.Mic2QEQ2 = New DomainUpDown()
        Me.Mic2GainEQ3 = New DomainUpDown()
        Me.Mic2GainEQ2 = New DomainUpDown()
        Me.Mic2Pic = New PictureBox()
        Me.Mic2BassLable = New TextBox()
        Me.Mic2HpfLable = New TextBox()
        Me.FeedBack2 = New ComboBox()
        Me.Mic2HpfTrabar = New TrackBar()
        Me.Mic2BassTrabar = New TrackBar()
        Me.Mic2LimiterPic = New PictureBox()
        Me.Mic2Knee = New DomainUpDown()
        Me.Mic2Ratio = New DomainUpDown()
        Me.Mic2DecTime = New DomainUpDown()
        Me.Mic2Threshold = New DomainUpDown()
        Me.Mic2AttTime = New DomainUpDown()
        Me.Mic2ResetEQ = New Button()
        Me.Mic2BypassEQ = New Button()
        Me.RecallAllPreset = New Button()
        Me.SaveAllPresetToPc = New Button()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.MusicLb1 = New Label()
        Me.MusicLb2 = New Label()
        Me.MusicLb3 = New Label()
        Me.MicLb2 = New Label()
        Me.MicLb3 = New Label()
        Me.MicLb4 = New Label()
        Me.MicLb5 = New Label()
        Me.MicLb6 = New Label()
        Me.MicLb7 = New Label()
        Me.EffectLb1 = New Label()
        Me.EffectLb2 = New Label()
        Me.EffectLb3 = New Label()
        Me.EffectLb4 = New Label()
        Me.EffectLb5 = New Label()
        Me.EffectLb6 = New Label()
        Me.EffectLb7 = New Label()
        Me.EffectLb8 = New Label()
        Me.EffectLb9 = New Label()
        Me.EffectLb10 = New Label()
        Me.MainLb1 = New Label()
        Me.MainLb3 = New Label()
        Me.MainLb4 = New Label()
        Me.MainLb5 = New Label()
        Me.SubLb1 = New Label()
        Me.SubLb2 = New Label()
        Me.SubLb3 = New Label()
        Me.SubLb4 = New Label()
        Me.SubLb5 = New Label()
        Me.CenLb1 = New Label()
        Me.CenLb2 = New Label()
        Me.CenLb3 = New Label()
        Me.CenLb4 = New Label()
        Me.CenLb5 = New Label()
        Me.SurLb1 = New Label()
        Me.SurLb3 = New Label()
        Me.SurLb4 = New Label()
        Me.SurLb5 = New Label()
        Me.Table.SuspendLayout()
        Me.Music.SuspendLayout()
        Me.MusicGrp.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Mic1.SuspendLayout()
        Me.MicGrp.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.MicLimGrp.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.Echo.SuspendLayout()
        Me.EffectGrp.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.MainOut.SuspendLayout()
        Me.MainGrp.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.MainLimGrp.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.CenOut.SuspendLayout()
        Me.CenGrp.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.CenLimGrp.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.SubOut.SuspendLayout()
        Me.SubGrp.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.SubLimGrp.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.SurOut.SuspendLayout()
        Me.SurGrp.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.SurLimGrp.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SysControl.SuspendLayout()
        Me.ChangeL6PresetGrp.SuspendLayout()
        Me.PcPresetGrp.SuspendLayout()
        Me.VolSetGrp.SuspendLayout()
        Me.FlowPic.SuspendLayout()
        Me.Music2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.Rev.SuspendLayout()
        Me.RevGrp.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.Sur2.SuspendLayout()
        Me.Main2.SuspendLayout()
        Me.KeyChangeGrp.SuspendLayout()
        Me.SelectUserAdminModeGroup.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.MIC22.SuspendLayout()
        Me.Mic2Grp.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.Mic2LimGrp.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        'MenuStrip1
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.联机ToolStripMenuItem, Me.帮助ToolStripMenuItem, Me.关于ToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New Size(1392, 25)
        Me.MenuStrip1.TabIndex = 0
        '联机ToolStripMenuItem
        Me.联机ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.串口联机, Me.USB联机, Me.WIFI联机, Me.离线操作ToolStripMenuItem})
        Me.联机ToolStripMenuItem.Name = "联机ToolStripMenuItem"
        Me.联机ToolStripMenuItem.Text = "Connect"
        '串口联机
        Me.串口联机.Name = "串口联机"
        Me.串口联机.Text = "Uart Connect"
        'USB联机
        Me.USB联机.Name = "USB联机"
        Me.USB联机.Text = "Usb Connect"
        'WIFI联机
        Me.WIFI联机.Name = "WIFI联机"
        Me.WIFI联机.Text = "WIFI Connect"
        '离线操作ToolStripMenuItem
        Me.离线操作ToolStripMenuItem.Name = "离线操作ToolStripMenuItem"
        Me.离线操作ToolStripMenuItem.Text = "DisConnect"
        '帮助ToolStripMenuItem
        Me.帮助ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.开启帮助ToolStripMenuItem, Me.关闭帮助ToolStripMenuItem})
        Me.帮助ToolStripMenuItem.Name = "帮助ToolStripMenuItem"
        Me.帮助ToolStripMenuItem.Text = "Help"
        '开启帮助ToolStripMenuItem
        Me.开启帮助ToolStripMenuItem.Name = "开启帮助ToolStripMenuItem"
        Me.开启帮助ToolStripMenuItem.Text = "Open help"
        '关闭帮助ToolStripMenuItem
        Me.关闭帮助ToolStripMenuItem.Name = "关闭帮助ToolStripMenuItem"
        Me.关闭帮助ToolStripMenuItem.Text = "Close help"
        '关于ToolStripMenuItem
        Me.关于ToolStripMenuItem.Name = "关于ToolStripMenuItem"
        Me.关于ToolStripMenuItem.Text = "About"
        'Table
        Me.Table.Controls.Add(Me.FlowPic)
        Me.Table.Controls.Add(Me.Music)
        Me.Table.Controls.Add(Me.Mic1)
        Me.Table.Controls.Add(Me.MIC22)
        Me.Table.Controls.Add(Me.Echo)
        Me.Table.Controls.Add(Me.Rev)
        Me.Table.Controls.Add(Me.MainOut)
        Me.Table.Controls.Add(Me.CenOut)
        Me.Table.Controls.Add(Me.SubOut)
        Me.Table.Controls.Add(Me.SurOut)
        Me.Table.Controls.Add(Me.SysControl)
        Me.Table.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.Table.Location = New Point(0, 27)
        Me.Table.Name = "Table"
        Me.Table.Size = New Size(1388, 681)
        Me.Table.TabIndex = 1
        'FlowPic
        Me.FlowPic.Controls.Add(Me.Label215)
        Me.FlowPic.Controls.Add(Me.Label263)
        Me.FlowPic.Controls.Add(Me.Label250)
        Me.FlowPic.Controls.Add(Me.低音输出)
        Me.FlowPic.Controls.Add(Me.Label238)
        Me.FlowPic.Controls.Add(Me.Label246)
        Me.FlowPic.Controls.Add(Me.Music2)
        Me.FlowPic.Controls.Add(Me.Label235)
        Me.FlowPic.Controls.Add(Me.Panel3)
        Me.FlowPic.Controls.Add(Me.Panel4)
        Me.FlowPic.Controls.Add(Me.Panel5)
        Me.FlowPic.Controls.Add(Me.Panel6)
        Me.FlowPic.Controls.Add(Me.Panel7)
        Me.FlowPic.Controls.Add(Me.Panel8)
        Me.FlowPic.Controls.Add(Me.Sur2)
        Me.FlowPic.Controls.Add(Me.Main2)
        Me.FlowPic.Controls.Add(Me.MusicLb1)
        Me.FlowPic.Controls.Add(Me.MusicLb3)
        Me.FlowPic.Controls.Add(Me.MicLb2)
        Me.FlowPic.Controls.Add(Me.MicLb3)
        Me.FlowPic.Controls.Add(Me.MicLb4)
        Me.FlowPic.Controls.Add(Me.MicLb5)
        Me.FlowPic.Controls.Add(Me.MicLb6)
        Me.FlowPic.Controls.Add(Me.MicLb7)
        Me.FlowPic.Controls.Add(Me.EffectLb1)
        Me.FlowPic.Controls.Add(Me.EffectLb2)
        Me.FlowPic.Controls.Add(Me.EffectLb3)
        Me.FlowPic.Controls.Add(Me.EffectLb4)
        Me.FlowPic.Controls.Add(Me.EffectLb5)
        Me.FlowPic.Controls.Add(Me.EffectLb6)
        Me.FlowPic.Controls.Add(Me.EffectLb7)
        Me.FlowPic.Controls.Add(Me.EffectLb8)
        Me.FlowPic.Controls.Add(Me.EffectLb9)
        Me.FlowPic.Controls.Add(Me.EffectLb10)
        Me.FlowPic.Controls.Add(Me.MainLb1)
        Me.FlowPic.Controls.Add(Me.MainLb3)
        Me.FlowPic.Controls.Add(Me.MainLb4)
        Me.FlowPic.Controls.Add(Me.MainLb5)
        Me.FlowPic.Controls.Add(Me.SubLb1)
        Me.FlowPic.Controls.Add(Me.SubLb2)
        Me.FlowPic.Controls.Add(Me.SubLb3)
        Me.FlowPic.Controls.Add(Me.SubLb4)
        Me.FlowPic.Controls.Add(Me.SubLb5)
        Me.FlowPic.Controls.Add(Me.CenLb1)
        Me.FlowPic.Controls.Add(Me.CenLb2)
        Me.FlowPic.Controls.Add(Me.CenLb3)
        Me.FlowPic.Controls.Add(Me.CenLb4)
        Me.FlowPic.Controls.Add(Me.CenLb5)
        Me.FlowPic.Controls.Add(Me.SurLb1)
        Me.FlowPic.Controls.Add(Me.SurLb3)
        Me.FlowPic.Controls.Add(Me.SurLb4)
        Me.FlowPic.Controls.Add(Me.SurLb5)
        Me.FlowPic.Controls.Add(Me.ShapeContainer2)
        Me.FlowPic.Name = "FlowPic"
        Me.FlowPic.Size = New Size(1380, 655)
        Me.FlowPic.TabIndex = 0
        Me.FlowPic.Text = "Flow"
        Me.FlowPic.UseVisualStyleBackColor = True
        'Label215
        Me.Label215.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label215.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label215.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label215.Location = New Point(30, 20)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New Size(120, 32)
        Me.Label215.Tag = 0
        Me.Label215.Text = "Music signal"
        'Label263
        Me.Label263.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label263.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label263.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label263.Location = New Point(30, 86)
        Me.Label263.Name = "Label263"
        Me.Label263.Size = New Size(120, 32)
        Me.Label263.Tag = 1
        Me.Label263.Text = "Mic1 signal"
        'Label250
        Me.Label250.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label250.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label250.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label250.Location = New Point(780, 548)
        Me.Label250.Name = "Label250"
        Me.Label250.Size = New Size(120, 32)
        Me.Label250.Tag = 8
        Me.Label250.Text = "SurOut"
        '低音输出
        Me.低音输出.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.低音输出.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.低音输出.Cursor = System.Windows.Forms.Cursors.Hand
        Me.低音输出.Location = New Point(780, 482)
        Me.低音输出.Name = "低音输出"
        Me.低音输出.Size = New Size(120, 32)
        Me.低音输出.Tag = 7
        Me.低音输出.Text = "SubOut"
        'Label238
        Me.Label238.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label238.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label238.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label238.Location = New Point(780, 350)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New Size(120, 32)
        Me.Label238.Tag = 5
        Me.Label238.Text = "MainOut"
        'ShapeContainer2
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape5, Me.LineShape3, Me.LineShape2, Me.LineShape1, Me.LineShape15, Me.LineShape13, Me.LineShape12, Me.LineShape11, Me.LineShape10, Me.LineShape9, Me.LineShape8, Me.LineShape7, Me.LineShape17, Me.LineShape14, Me.LineShape6, Me.LineShape32, Me.LineShape23, Me.LineShape22})
        Me.ShapeContainer2.Location = New Point(0, 0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Size = New Size(1380, 655)
        'LineShape5
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.X1 = 30
        Me.LineShape5.Y1 = 36
        Me.LineShape5.X2 = 750
        Me.LineShape5.Y2 = 36
        'LineShape3
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 30
        Me.LineShape3.Y1 = 102
        Me.LineShape3.X2 = 1050
        Me.LineShape3.Y2 = 102
        'LineShape2
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 30
        Me.LineShape2.Y1 = 168
        Me.LineShape2.X2 = 900
        Me.LineShape2.Y2 = 168
        'LineShape1
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 30
        Me.LineShape1.Y1 = 234
        Me.LineShape1.X2 = 900
        Me.LineShape1.Y2 = 234
        'LineShape15
        Me.LineShape15.Name = "LineShape15"
        Me.LineShape15.X1 = 30
        Me.LineShape15.Y1 = 300
        Me.LineShape15.X2 = 600
        Me.LineShape15.Y2 = 300
        'LineShape13
        Me.LineShape13.Name = "LineShape13"
        Me.LineShape13.X1 = 30
        Me.LineShape13.Y1 = 366
        Me.LineShape13.X2 = 900
        Me.LineShape13.Y2 = 366
        'LineShape12
        Me.LineShape12.Name = "LineShape12"
        Me.LineShape12.X1 = 30
        Me.LineShape12.Y1 = 432
        Me.LineShape12.X2 = 900
        Me.LineShape12.Y2 = 432
        'LineShape11
        Me.LineShape11.Name = "LineShape11"
        Me.LineShape11.X1 = 30
        Me.LineShape11.Y1 = 498
        Me.LineShape11.X2 = 900
        Me.LineShape11.Y2 = 498
        'LineShape10
        Me.LineShape10.Name = "LineShape10"
        Me.LineShape10.X1 = 30
        Me.LineShape10.Y1 = 564
        Me.LineShape10.X2 = 900
        Me.LineShape10.Y2 = 564
        'LineShape9
        Me.LineShape9.Name = "LineShape9"
        Me.LineShape9.X1 = 20
        Me.LineShape9.Y1 = 36
        Me.LineShape9.X2 = 20
        Me.LineShape9.Y2 = 564
        'LineShape8
        Me.LineShape8.Name = "LineShape8"
        Me.LineShape8.X1 = 26
        Me.LineShape8.Y1 = 36
        Me.LineShape8.X2 = 26
        Me.LineShape8.Y2 = 564
        'LineShape7
        Me.LineShape7.Name = "LineShape7"
        Me.LineShape7.X1 = 32
        Me.LineShape7.Y1 = 36
        Me.LineShape7.X2 = 32
        Me.LineShape7.Y2 = 564
        'LineShape17
        Me.LineShape17.Name = "LineShape17"
        Me.LineShape17.X1 = 38
        Me.LineShape17.Y1 = 36
        Me.LineShape17.X2 = 38
        Me.LineShape17.Y2 = 564
        'LineShape14
        Me.LineShape14.Name = "LineShape14"
        Me.LineShape14.X1 = 44
        Me.LineShape14.Y1 = 36
        Me.LineShape14.X2 = 44
        Me.LineShape14.Y2 = 564
        'LineShape6
        Me.LineShape6.Name = "LineShape6"
        Me.LineShape6.X1 = 50
        Me.LineShape6.Y1 = 36
        Me.LineShape6.X2 = 50
        Me.LineShape6.Y2 = 564
        'LineShape32
        Me.LineShape32.Name = "LineShape32"
        Me.LineShape32.X1 = 56
        Me.LineShape32.Y1 = 36
        Me.LineShape32.X2 = 56
        Me.LineShape32.Y2 = 564
        'LineShape23
        Me.LineShape23.Name = "LineShape23"
        Me.LineShape23.X1 = 62
        Me.LineShape23.Y1 = 36
        Me.LineShape23.X2 = 62
        Me.LineShape23.Y2 = 564
        'LineShape22
        Me.LineShape22.Name = "LineShape22"
        Me.LineShape22.X1 = 68
        Me.LineShape22.Y1 = 36
        Me.LineShape22.X2 = 68
        Me.LineShape22.Y2 = 564
        'Label246
        Me.Label246.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label246.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label246.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label246.Location = New Point(780, 416)
        Me.Label246.Name = "Label246"
        Me.Label246.Size = New Size(120, 32)
        Me.Label246.Tag = 6
        Me.Label246.Text = "CenOut"
        'Music2
        Me.Music2.Controls.Add(Me.MusicLb2)
        Me.Music2.Location = New Point(630, 20)
        Me.Music2.Name = "Music2"
        Me.Music2.Size = New Size(120, 32)
        Me.Music2.Tag = 0
        Me.Music2.TabIndex = 0
        'MusicLb2
        Me.MusicLb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MusicLb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MusicLb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MusicLb2.Location = New Point(2, 2)
        Me.MusicLb2.Name = "MusicLb2"
        Me.MusicLb2.Size = New Size(114, 26)
        Me.MusicLb2.Tag = 0
        Me.MusicLb2.Text = "Music vol"
        'Label235
        Me.Label235.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label235.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label235.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label235.Location = New Point(30, 152)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New Size(120, 32)
        Me.Label235.Tag = 2
        Me.Label235.Text = "Mic2 signal"
        'Panel3
        Me.Panel3.Controls.Add(Me.Label217)
        Me.Panel3.Location = New Point(180, 152)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New Size(120, 32)
        Me.Panel3.Tag = 2
        Me.Panel3.TabIndex = 1
        'Label217
        Me.Label217.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label217.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label217.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label217.Location = New Point(2, 2)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New Size(114, 26)
        Me.Label217.Tag = 2
        Me.Label217.Text = "FBE"
        'Panel4
        Me.Panel4.Controls.Add(Me.Label218)
        Me.Panel4.Location = New Point(630, 152)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New Size(120, 32)
        Me.Panel4.Tag = 2
        Me.Panel4.TabIndex = 2
        'Label218
        Me.Label218.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label218.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label218.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label218.Location = New Point(2, 2)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New Size(114, 26)
        Me.Label218.Tag = 2
        Me.Label218.Text = "Limiter"
        'Panel5
        Me.Panel5.Controls.Add(Me.Label216)
        Me.Panel5.Location = New Point(330, 152)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New Size(120, 32)
        Me.Panel5.Tag = 2
        Me.Panel5.TabIndex = 3
        'Label216
        Me.Label216.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label216.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label216.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label216.Location = New Point(2, 2)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New Size(114, 26)
        Me.Label216.Tag = 2
        Me.Label216.Text = "HPF"
        'Panel6
        Me.Panel6.Controls.Add(Me.Label219)
        Me.Panel6.Location = New Point(480, 152)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New Size(120, 32)
        Me.Panel6.Tag = 2
        Me.Panel6.TabIndex = 4
        'Label219
        Me.Label219.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label219.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label219.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label219.Location = New Point(2, 2)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New Size(114, 26)
        Me.Label219.Tag = 2
        Me.Label219.Text = "EQ"
        'Panel7
        Me.Panel7.Controls.Add(Me.Label229)
        Me.Panel7.Location = New Point(780, 152)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New Size(120, 32)
        Me.Panel7.Tag = 2
        Me.Panel7.TabIndex = 5
        'Label229
        Me.Label229.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label229.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label229.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label229.Location = New Point(2, 2)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New Size(114, 26)
        Me.Label229.Tag = 2
        Me.Label229.Text = "Mic vol"
        'Panel8
        Me.Panel8.Controls.Add(Me.Label236)
        Me.Panel8.Location = New Point(330, 20)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New Size(120, 32)
        Me.Panel8.Tag = 0
        Me.Panel8.TabIndex = 6
        'Label236
        Me.Label236.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label236.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label236.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label236.Location = New Point(2, 2)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New Size(114, 26)
        Me.Label236.Tag = 0
        Me.Label236.Text = "Bass incentive"
        'Sur2
        Me.Sur2.Controls.Add(Me.SurLb2)
        Me.Sur2.Location = New Point(180, 548)
        Me.Sur2.Name = "Sur2"
        Me.Sur2.Size = New Size(120, 32)
        Me.Sur2.Tag = 8
        Me.Sur2.TabIndex = 7
        'SurLb2
        Me.SurLb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SurLb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SurLb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SurLb2.Location = New Point(2, 2)
        Me.SurLb2.Name = "SurLb2"
        Me.SurLb2.Size = New Size(114, 26)
        Me.SurLb2.Tag = 8
        Me.SurLb2.Text = "HPF"
        'Main2
        Me.Main2.Controls.Add(Me.MainLb2)
        Me.Main2.Location = New Point(180, 350)
        Me.Main2.Name = "Main2"
        Me.Main2.Size = New Size(120, 32)
        Me.Main2.Tag = 5
        Me.Main2.TabIndex = 8
        'MainLb2
        Me.MainLb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainLb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MainLb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MainLb2.Location = New Point(2, 2)
        Me.MainLb2.Name = "MainLb2"
        Me.MainLb2.Size = New Size(114, 26)
        Me.MainLb2.Tag = 5
        Me.MainLb2.Text = "HPF"
        'MusicLb1
        Me.MusicLb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MusicLb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MusicLb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MusicLb1.Location = New Point(180, 20)
        Me.MusicLb1.Name = "MusicLb1"
        Me.MusicLb1.Size = New Size(120, 32)
        Me.MusicLb1.Tag = 0
        Me.MusicLb1.Text = "Hpf"
        'MusicLb3
        Me.MusicLb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MusicLb3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MusicLb3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MusicLb3.Location = New Point(480, 20)
        Me.MusicLb3.Name = "MusicLb3"
        Me.MusicLb3.Size = New Size(120, 32)
        Me.MusicLb3.Tag = 0
        Me.MusicLb3.Text = "EQ"
        'MicLb2
        Me.MicLb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MicLb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MicLb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MicLb2.Location = New Point(180, 86)
        Me.MicLb2.Name = "MicLb2"
        Me.MicLb2.Size = New Size(120, 32)
        Me.MicLb2.Tag = 1
        Me.MicLb2.Text = "FBE"
        'MicLb3
        Me.MicLb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MicLb3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MicLb3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MicLb3.Location = New Point(930, 86)
        Me.MicLb3.Name = "MicLb3"
        Me.MicLb3.Size = New Size(120, 32)
        Me.MicLb3.Tag = 1
        Me.MicLb3.Text = "Mic vol"
        'MicLb4
        Me.MicLb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MicLb4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MicLb4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MicLb4.Location = New Point(780, 86)
        Me.MicLb4.Name = "MicLb4"
        Me.MicLb4.Size = New Size(120, 32)
        Me.MicLb4.Tag = 1
        Me.MicLb4.Text = "Limiter"
        'MicLb5
        Me.MicLb5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MicLb5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MicLb5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MicLb5.Location = New Point(330, 86)
        Me.MicLb5.Name = "MicLb5"
        Me.MicLb5.Size = New Size(120, 32)
        Me.MicLb5.Tag = 1
        Me.MicLb5.Text = "HPF"
        'MicLb6
        Me.MicLb6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MicLb6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MicLb6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MicLb6.Location = New Point(630, 86)
        Me.MicLb6.Name = "MicLb6"
        Me.MicLb6.Size = New Size(120, 32)
        Me.MicLb6.Tag = 1
        Me.MicLb6.Text = "EQ"
        'MicLb7
        Me.MicLb7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MicLb7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MicLb7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MicLb7.Location = New Point(480, 86)
        Me.MicLb7.Name = "MicLb7"
        Me.MicLb7.Size = New Size(120, 32)
        Me.MicLb7.Tag = 1
        Me.MicLb7.Text = "Bass boost"
        'EffectLb1
        Me.EffectLb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb1.Location = New Point(30, 218)
        Me.EffectLb1.Name = "EffectLb1"
        Me.EffectLb1.Size = New Size(120, 32)
        Me.EffectLb1.Tag = 3
        Me.EffectLb1.Text = "Eff vol"
        'EffectLb2
        Me.EffectLb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb2.Location = New Point(180, 218)
        Me.EffectLb2.Name = "EffectLb2"
        Me.EffectLb2.Size = New Size(120, 32)
        Me.EffectLb2.Tag = 3
        Me.EffectLb2.Text = "Echo vol"
        'EffectLb3
        Me.EffectLb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb3.Location = New Point(330, 218)
        Me.EffectLb3.Name = "EffectLb3"
        Me.EffectLb3.Size = New Size(120, 32)
        Me.EffectLb3.Tag = 3
        Me.EffectLb3.Text = "Echo HLPF"
        'EffectLb4
        Me.EffectLb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb4.Location = New Point(480, 218)
        Me.EffectLb4.Name = "EffectLb4"
        Me.EffectLb4.Size = New Size(120, 32)
        Me.EffectLb4.Tag = 3
        Me.EffectLb4.Text = "Echo EQ"
        'EffectLb5
        Me.EffectLb5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb5.Location = New Point(630, 218)
        Me.EffectLb5.Name = "EffectLb5"
        Me.EffectLb5.Size = New Size(120, 32)
        Me.EffectLb5.Tag = 3
        Me.EffectLb5.Text = "Echo L"
        'EffectLb6
        Me.EffectLb6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb6.Location = New Point(780, 218)
        Me.EffectLb6.Name = "EffectLb6"
        Me.EffectLb6.Size = New Size(120, 32)
        Me.EffectLb6.Tag = 3
        Me.EffectLb6.Text = "Echo R"
        'EffectLb7
        Me.EffectLb7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb7.Location = New Point(30, 284)
        Me.EffectLb7.Name = "EffectLb7"
        Me.EffectLb7.Size = New Size(120, 32)
        Me.EffectLb7.Tag = 4
        Me.EffectLb7.Text = "Rev vol"
        'EffectLb8
        Me.EffectLb8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb8.Location = New Point(180, 284)
        Me.EffectLb8.Name = "EffectLb8"
        Me.EffectLb8.Size = New Size(120, 32)
        Me.EffectLb8.Tag = 4
        Me.EffectLb8.Text = "Rev HLPF"
        'EffectLb9
        Me.EffectLb9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb9.Location = New Point(330, 284)
        Me.EffectLb9.Name = "EffectLb9"
        Me.EffectLb9.Size = New Size(120, 32)
        Me.EffectLb9.Tag = 4
        Me.EffectLb9.Text = "RevPredelay"
        'EffectLb10
        Me.EffectLb10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EffectLb10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.EffectLb10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.EffectLb10.Location = New Point(480, 284)
        Me.EffectLb10.Name = "EffectLb10"
        Me.EffectLb10.Size = New Size(120, 32)
        Me.EffectLb10.Tag = 4
        Me.EffectLb10.Text = "Rev Engine"
        'MainLb1
        Me.MainLb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainLb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MainLb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MainLb1.Location = New Point(30, 350)
        Me.MainLb1.Name = "MainLb1"
        Me.MainLb1.Size = New Size(120, 32)
        Me.MainLb1.Tag = 5
        Me.MainLb1.Text = "MainMixer"
        'MainLb3
        Me.MainLb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainLb3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MainLb3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MainLb3.Location = New Point(330, 350)
        Me.MainLb3.Name = "MainLb3"
        Me.MainLb3.Size = New Size(120, 32)
        Me.MainLb3.Tag = 5
        Me.MainLb3.Text = "EQ"
        'MainLb4
        Me.MainLb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainLb4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MainLb4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MainLb4.Location = New Point(480, 350)
        Me.MainLb4.Name = "MainLb4"
        Me.MainLb4.Size = New Size(120, 32)
        Me.MainLb4.Tag = 5
        Me.MainLb4.Text = "Limiter"
        'MainLb5
        Me.MainLb5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MainLb5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.MainLb5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MainLb5.Location = New Point(630, 350)
        Me.MainLb5.Name = "MainLb5"
        Me.MainLb5.Size = New Size(120, 32)
        Me.MainLb5.Tag = 5
        Me.MainLb5.Text = "Delay"
        'SubLb1
        Me.SubLb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SubLb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SubLb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SubLb1.Location = New Point(30, 482)
        Me.SubLb1.Name = "SubLb1"
        Me.SubLb1.Size = New Size(120, 32)
        Me.SubLb1.Tag = 7
        Me.SubLb1.Text = "SubMixer"
        'SubLb2
        Me.SubLb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SubLb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SubLb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SubLb2.Location = New Point(180, 482)
        Me.SubLb2.Name = "SubLb2"
        Me.SubLb2.Size = New Size(120, 32)
        Me.SubLb2.Tag = 7
        Me.SubLb2.Text = "HLPF"
        'SubLb3
        Me.SubLb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SubLb3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SubLb3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SubLb3.Location = New Point(330, 482)
        Me.SubLb3.Name = "SubLb3"
        Me.SubLb3.Size = New Size(120, 32)
        Me.SubLb3.Tag = 7
        Me.SubLb3.Text = "EQ"
        'SubLb4
        Me.SubLb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SubLb4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SubLb4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SubLb4.Location = New Point(480, 482)
        Me.SubLb4.Name = "SubLb4"
        Me.SubLb4.Size = New Size(120, 32)
        Me.SubLb4.Tag = 7
        Me.SubLb4.Text = "Limiter"
        'SubLb5
        Me.SubLb5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SubLb5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SubLb5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SubLb5.Location = New Point(630, 482)
        Me.SubLb5.Name = "SubLb5"
        Me.SubLb5.Size = New Size(120, 32)
        Me.SubLb5.Tag = 7
        Me.SubLb5.Text = "Delay"
        'CenLb1
        Me.CenLb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CenLb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenLb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CenLb1.Location = New Point(30, 416)
        Me.CenLb1.Name = "CenLb1"
        Me.CenLb1.Size = New Size(120, 32)
        Me.CenLb1.Tag = 6
        Me.CenLb1.Text = "CenMixer"
        'CenLb2
        Me.CenLb2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CenLb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenLb2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CenLb2.Location = New Point(180, 416)
        Me.CenLb2.Name = "CenLb2"
        Me.CenLb2.Size = New Size(120, 32)
        Me.CenLb2.Tag = 6
        Me.CenLb2.Text = "HLPF"
        'CenLb3
        Me.CenLb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CenLb3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenLb3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CenLb3.Location = New Point(330, 416)
        Me.CenLb3.Name = "CenLb3"
        Me.CenLb3.Size = New Size(120, 32)
        Me.CenLb3.Tag = 6
        Me.CenLb3.Text = "EQ"
        'CenLb4
        Me.CenLb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CenLb4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenLb4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CenLb4.Location = New Point(480, 416)
        Me.CenLb4.Name = "CenLb4"
        Me.CenLb4.Size = New Size(120, 32)
        Me.CenLb4.Tag = 6
        Me.CenLb4.Text = "Limiter"
        'CenLb5
        Me.CenLb5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CenLb5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenLb5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CenLb5.Location = New Point(630, 416)
        Me.CenLb5.Name = "CenLb5"
        Me.CenLb5.Size = New Size(120, 32)
        Me.CenLb5.Tag = 6
        Me.CenLb5.Text = "Delay"
        'SurLb1
        Me.SurLb1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SurLb1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SurLb1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SurLb1.Location = New Point(30, 548)
        Me.SurLb1.Name = "SurLb1"
        Me.SurLb1.Size = New Size(120, 32)
        Me.SurLb1.Tag = 8
        Me.SurLb1.Text = "SurMixer"
        'SurLb3
        Me.SurLb3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SurLb3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SurLb3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SurLb3.Location = New Point(330, 548)
        Me.SurLb3.Name = "SurLb3"
        Me.SurLb3.Size = New Size(120, 32)
        Me.SurLb3.Tag = 8
        Me.SurLb3.Text = "EQ"
        'SurLb4
        Me.SurLb4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SurLb4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SurLb4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SurLb4.Location = New Point(480, 548)
        Me.SurLb4.Name = "SurLb4"
        Me.SurLb4.Size = New Size(120, 32)
        Me.SurLb4.Tag = 8
        Me.SurLb4.Text = "Limiter"
        'SurLb5
        Me.SurLb5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SurLb5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SurLb5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SurLb5.Location = New Point(630, 548)
        Me.SurLb5.Name = "SurLb5"
        Me.SurLb5.Size = New Size(120, 32)
        Me.SurLb5.Tag = 8
        Me.SurLb5.Text = "Delay"
        'Music
        Me.Music.Controls.Add(Me.MusicGrp)
        Me.Music.Name = "Music"
        Me.Music.Size = New Size(1380, 655)
        Me.Music.TabIndex = 1
        Me.Music.Text = "Music"
        Me.Music.UseVisualStyleBackColor = True
        'MusicGrp
        Me.MusicGrp.Controls.Add(Me.MusicPic)
        Me.MusicGrp.Controls.Add(Me.MusicBypassEQ)
        Me.MusicGrp.Controls.Add(Me.MusicResetEQ)
        Me.MusicGrp.Controls.Add(Me.GroupBox7)
        Me.MusicGrp.Controls.Add(Me.GroupBox6)
        Me.MusicGrp.Controls.Add(Me.GroupBox24)
        Me.MusicGrp.Controls.Add(Me.GroupBox31)
        Me.MusicGrp.Location = New Point(3, 3)
        Me.MusicGrp.Name = "MusicGrp"
        Me.MusicGrp.Size = New Size(1374, 649)
        Me.MusicGrp.TabIndex = 0
        'MusicPic
        Me.MusicPic.BackColor = System.Drawing.Color.Black
        Me.MusicPic.Location = New Point(6, 18)
        Me.MusicPic.Name = "MusicPic"
        Me.MusicPic.Size = New Size(890, 375)
        Me.MusicPic.TabIndex = 0
        'MusicBypassEQ
        Me.MusicBypassEQ.Location = New Point(902, 18)
        Me.MusicBypassEQ.Name = "MusicBypassEQ"
        Me.MusicBypassEQ.Size = New Size(96, 25)
        Me.MusicBypassEQ.TabIndex = 1
        Me.MusicBypassEQ.Text = "Bypass music EQ"
        'MusicResetEQ
        Me.MusicResetEQ.Location = New Point(902, 47)
        Me.MusicResetEQ.Name = "MusicResetEQ"
        Me.MusicResetEQ.Size = New Size(96, 25)
        Me.MusicResetEQ.TabIndex = 2
        Me.MusicResetEQ.Text = "Reset music EQ"
        'GroupBox7
        Me.GroupBox7.Controls.Add(Me.FirHighGain)
        Me.GroupBox7.Controls.Add(Me.DomainUpDown14)
        Me.GroupBox7.Controls.Add(Me.FirHighStartFreq)
        Me.GroupBox7.Controls.Add(Me.FirMidHighGain)
        Me.GroupBox7.Controls.Add(Me.FirMidHighEndFreq)
        Me.GroupBox7.Controls.Add(Me.FirMidHighStartFreq)
        Me.GroupBox7.Controls.Add(Me.FirMidlowGain)
        Me.GroupBox7.Controls.Add(Me.FirLowGain)
        Me.GroupBox7.Controls.Add(Me.FirMidlowEndfreq)
        Me.GroupBox7.Controls.Add(Me.FirLowEndfreq)
        Me.GroupBox7.Controls.Add(Me.FirMidlowStartfreq)
        Me.GroupBox7.Controls.Add(Me.DomainUpDown11)
        Me.GroupBox7.Controls.Add(Me.FirEQReset)
        Me.GroupBox7.Controls.Add(Me.FirByass)
        Me.GroupBox7.Controls.Add(Me.FirNoByass)
        Me.GroupBox7.Controls.Add(Me.FirGain)
        Me.GroupBox7.Controls.Add(Me.FirEnd)
        Me.GroupBox7.Controls.Add(Me.FirStart)
        Me.GroupBox7.Controls.Add(Me.FirHigh)
        Me.GroupBox7.Controls.Add(Me.FirMidHigh)
        Me.GroupBox7.Controls.Add(Me.FirMidLow)
        Me.GroupBox7.Controls.Add(Me.FirLow)
        Me.GroupBox7.Location = New Point(478, 399)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New Size(415, 158)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.Text = "FIR EQ"
        'FirHighGain
        Me.FirHighGain.Location = New Point(6, 18)
        Me.FirHighGain.Name = "FirHighGain"
        Me.FirHighGain.Size = New Size(72, 21)
        Me.FirHighGain.TabIndex = 0
        'DomainUpDown14
        Me.DomainUpDown14.Location = New Point(84, 18)
        Me.DomainUpDown14.Name = "DomainUpDown14"
        Me.DomainUpDown14.Size = New Size(72, 21)
        Me.DomainUpDown14.TabIndex = 1
        'FirHighStartFreq
        Me.FirHighStartFreq.Location = New Point(162, 18)
        Me.FirHighStartFreq.Name = "FirHighStartFreq"
        Me.FirHighStartFreq.Size = New Size(72, 21)
        Me.FirHighStartFreq.TabIndex = 2
        'FirMidHighGain
        Me.FirMidHighGain.Location = New Point(240, 18)
        Me.FirMidHighGain.Name = "FirMidHighGain"
        Me.FirMidHighGain.Size = New Size(72, 21)
        Me.FirMidHighGain.TabIndex = 3
        'FirMidHighEndFreq
        Me.FirMidHighEndFreq.Location = New Point(318, 18)
        Me.FirMidHighEndFreq.Name = "FirMidHighEndFreq"
        Me.FirMidHighEndFreq.Size = New Size(72, 21)
        Me.FirMidHighEndFreq.TabIndex = 4
        'FirMidHighStartFreq
        Me.FirMidHighStartFreq.Location = New Point(6, 45)
        Me.FirMidHighStartFreq.Name = "FirMidHighStartFreq"
        Me.FirMidHighStartFreq.Size = New Size(72, 21)
        Me.FirMidHighStartFreq.TabIndex = 5
        'FirMidlowGain
        Me.FirMidlowGain.Location = New Point(84, 45)
        Me.FirMidlowGain.Name = "FirMidlowGain"
        Me.FirMidlowGain.Size = New Size(72, 21)
        Me.FirMidlowGain.TabIndex = 6
        'FirLowGain
        Me.FirLowGain.Location = New Point(162, 45)
        Me.FirLowGain.Name = "FirLowGain"
        Me.FirLowGain.Size = New Size(72, 21)
        Me.FirLowGain.TabIndex = 7
        'FirMidlowEndfreq
        Me.FirMidlowEndfreq.Location = New Point(240, 45)
        Me.FirMidlowEndfreq.Name = "FirMidlowEndfreq"
        Me.FirMidlowEndfreq.Size = New Size(72, 21)
        Me.FirMidlowEndfreq.TabIndex = 8
        'FirLowEndfreq
        Me.FirLowEndfreq.Location = New Point(318, 45)
        Me.FirLowEndfreq.Name = "FirLowEndfreq"
        Me.FirLowEndfreq.Size = New Size(72, 21)
        Me.FirLowEndfreq.TabIndex = 9
        'FirMidlowStartfreq
        Me.FirMidlowStartfreq.Location = New Point(6, 72)
        Me.FirMidlowStartfreq.Name = "FirMidlowStartfreq"
        Me.FirMidlowStartfreq.Size = New Size(72, 21)
        Me.FirMidlowStartfreq.TabIndex = 10
        'DomainUpDown11
        Me.DomainUpDown11.Location = New Point(84, 72)
        Me.DomainUpDown11.Name = "DomainUpDown11"
        Me.DomainUpDown11.Size = New Size(72, 21)
        Me.DomainUpDown11.TabIndex = 11
        'FirEQReset
        Me.FirEQReset.Location = New Point(162, 72)
        Me.FirEQReset.Name = "FirEQReset"
        Me.FirEQReset.Size = New Size(96, 25)
        Me.FirEQReset.TabIndex = 12
        Me.FirEQReset.Text = "Reset"
        'FirByass
        Me.FirByass.Location = New Point(264, 72)
        Me.FirByass.Name = "FirByass"
        Me.FirByass.Size = New Size(96, 20)
        Me.FirByass.TabIndex = 13
        Me.FirByass.Text = "Bypass"
        'FirNoByass
        Me.FirNoByass.Location = New Point(6, 103)
        Me.FirNoByass.Name = "FirNoByass"
        Me.FirNoByass.Size = New Size(96, 20)
        Me.FirNoByass.TabIndex = 14
        Me.FirNoByass.Text = "On"
        'FirGain
        Me.FirGain.AutoSize = True
        Me.FirGain.Location = New Point(108, 103)
        Me.FirGain.Name = "FirGain"
        Me.FirGain.Text = "Gain"
        'FirEnd
        Me.FirEnd.AutoSize = True
        Me.FirEnd.Location = New Point(150, 103)
        Me.FirEnd.Name = "FirEnd"
        Me.FirEnd.Text = "End"
        'FirStart
        Me.FirStart.AutoSize = True
        Me.FirStart.Location = New Point(185, 103)
        Me.FirStart.Name = "FirStart"
        Me.FirStart.Text = "Start"
        'FirHigh
        Me.FirHigh.AutoSize = True
        Me.FirHigh.Location = New Point(234, 103)
        Me.FirHigh.Name = "FirHigh"
        Me.FirHigh.Text = "High"
        'FirMidHigh
        Me.FirMidHigh.AutoSize = True
        Me.FirMidHigh.Location = New Point(276, 103)
        Me.FirMidHigh.Name = "FirMidHigh"
        Me.FirMidHigh.Text = "Mid high"
        'FirMidLow
        Me.FirMidLow.AutoSize = True
        Me.FirMidLow.Location = New Point(346, 103)
        Me.FirMidLow.Name = "FirMidLow"
        Me.FirMidLow.Text = "Mid low"
        'FirLow
        Me.FirLow.AutoSize = True
        Me.FirLow.Location = New Point(6, 129)
        Me.FirLow.Name = "FirLow"
        Me.FirLow.Text = "Low"
        'GroupBox6
        Me.GroupBox6.Controls.Add(Me.MusicBypassEQ7)
        Me.GroupBox6.Controls.Add(Me.MusicBypassEQ6)
        Me.GroupBox6.Controls.Add(Me.MusicBypassEQ5)
        Me.GroupBox6.Controls.Add(Me.MusicBypassEQ4)
        Me.GroupBox6.Controls.Add(Me.MusicBypassEQ3)
        Me.GroupBox6.Controls.Add(Me.MusicBypassEQ2)
        Me.GroupBox6.Controls.Add(Me.MusicBypassEQ1)
        Me.GroupBox6.Controls.Add(Me.Label200)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.MusicFreqEQ1)
        Me.GroupBox6.Controls.Add(Me.MusicFreqEQ2)
        Me.GroupBox6.Controls.Add(Me.MusicTypeEQ7)
        Me.GroupBox6.Controls.Add(Me.MusicTypeEQ5)
        Me.GroupBox6.Controls.Add(Me.MusicQEQ7)
        Me.GroupBox6.Controls.Add(Me.MusicQEQ5)
        Me.GroupBox6.Controls.Add(Me.MusicGainEQ1)
        Me.GroupBox6.Controls.Add(Me.MusicGainEQ7)
        Me.GroupBox6.Controls.Add(Me.MusicGainEQ5)
        Me.GroupBox6.Controls.Add(Me.MusicFreqEQ7)
        Me.GroupBox6.Controls.Add(Me.MusicTypeEQ6)
        Me.GroupBox6.Controls.Add(Me.MusicFreqEQ5)
        Me.GroupBox6.Controls.Add(Me.MusicQEQ6)
        Me.GroupBox6.Controls.Add(Me.MusicTypeEQ4)
        Me.GroupBox6.Controls.Add(Me.MusicFreqEQ3)
        Me.GroupBox6.Controls.Add(Me.MusicQEQ4)
        Me.GroupBox6.Controls.Add(Me.MusicTypeEQ1)
        Me.GroupBox6.Controls.Add(Me.MusicFreqEQ6)
        Me.GroupBox6.Controls.Add(Me.MusicQEQ1)
        Me.GroupBox6.Controls.Add(Me.MusicTypeEQ3)
        Me.GroupBox6.Controls.Add(Me.MusicFreqEQ4)
        Me.GroupBox6.Controls.Add(Me.MusicQEQ3)
        Me.GroupBox6.Controls.Add(Me.MusicGainEQ6)
        Me.GroupBox6.Controls.Add(Me.MusicGainEQ4)
        Me.GroupBox6.Controls.Add(Me.MusicTypeEQ2)
        Me.GroupBox6.Controls.Add(Me.MusicQEQ2)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.MusicGainEQ3)
        Me.GroupBox6.Controls.Add(Me.MusicGainEQ2)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.MusicEQ)
        Me.GroupBox6.Controls.Add(Me.MusicType)
        Me.GroupBox6.Controls.Add(Me.MusicQ)
        Me.GroupBox6.Controls.Add(Me.MusicGain)
        Me.GroupBox6.Controls.Add(Me.MusicFreq)
        Me.GroupBox6.Location = New Point(6, 399)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New Size(466, 188)
        Me.GroupBox6.TabIndex = 4
        'MusicBypassEQ7
        Me.MusicBypassEQ7.Location = New Point(396, 143)
        Me.MusicBypassEQ7.Name = "MusicBypassEQ7"
        Me.MusicBypassEQ7.Size = New Size(54, 20)
        Me.MusicBypassEQ7.Text = "直通"
        'MusicBypassEQ6
        Me.MusicBypassEQ6.Location = New Point(338, 143)
        Me.MusicBypassEQ6.Name = "MusicBypassEQ6"
        Me.MusicBypassEQ6.Size = New Size(54, 20)
        Me.MusicBypassEQ6.Text = "直通"
        'MusicBypassEQ5
        Me.MusicBypassEQ5.Location = New Point(280, 143)
        Me.MusicBypassEQ5.Name = "MusicBypassEQ5"
        Me.MusicBypassEQ5.Size = New Size(54, 20)
        Me.MusicBypassEQ5.Text = "直通"
        'MusicBypassEQ4
        Me.MusicBypassEQ4.Location = New Point(222, 143)
        Me.MusicBypassEQ4.Name = "MusicBypassEQ4"
        Me.MusicBypassEQ4.Size = New Size(54, 20)
        Me.MusicBypassEQ4.Text = "直通"
        'MusicBypassEQ3
        Me.MusicBypassEQ3.Location = New Point(164, 143)
        Me.MusicBypassEQ3.Name = "MusicBypassEQ3"
        Me.MusicBypassEQ3.Size = New Size(54, 20)
        Me.MusicBypassEQ3.Text = "直通"
        'MusicBypassEQ2
        Me.MusicBypassEQ2.Location = New Point(106, 143)
        Me.MusicBypassEQ2.Name = "MusicBypassEQ2"
        Me.MusicBypassEQ2.Size = New Size(54, 20)
        Me.MusicBypassEQ2.Text = "直通"
        'MusicBypassEQ1
        Me.MusicBypassEQ1.Location = New Point(48, 143)
        Me.MusicBypassEQ1.Name = "MusicBypassEQ1"
        Me.MusicBypassEQ1.Size = New Size(54, 20)
        Me.MusicBypassEQ1.Text = "直通"
        'Label200
        Me.Label200.AutoSize = True
        Me.Label200.Location = New Point(68, 18)
        Me.Label200.Name = "Label200"
        Me.Label200.Text = "1"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New Point(126, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "2"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New Point(184, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "3"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New Point(242, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "4"
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(300, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "5"
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(358, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "6"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(416, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "7"
        'MusicFreqEQ1
        Me.MusicFreqEQ1.Location = New Point(48, 43)
        Me.MusicFreqEQ1.Name = "MusicFreqEQ1"
        Me.MusicFreqEQ1.Size = New Size(54, 20)
        'MusicFreqEQ2
        Me.MusicFreqEQ2.Location = New Point(106, 43)
        Me.MusicFreqEQ2.Name = "MusicFreqEQ2"
        Me.MusicFreqEQ2.Size = New Size(54, 20)
        'MusicTypeEQ7
        Me.MusicTypeEQ7.Location = New Point(396, 118)
        Me.MusicTypeEQ7.Name = "MusicTypeEQ7"
        Me.MusicTypeEQ7.Size = New Size(54, 20)
        'MusicTypeEQ5
        Me.MusicTypeEQ5.Location = New Point(280, 118)
        Me.MusicTypeEQ5.Name = "MusicTypeEQ5"
        Me.MusicTypeEQ5.Size = New Size(54, 20)
        'MusicQEQ7
        Me.MusicQEQ7.Location = New Point(396, 93)
        Me.MusicQEQ7.Name = "MusicQEQ7"
        Me.MusicQEQ7.Size = New Size(54, 20)
        'MusicQEQ5
        Me.MusicQEQ5.Location = New Point(280, 93)
        Me.MusicQEQ5.Name = "MusicQEQ5"
        Me.MusicQEQ5.Size = New Size(54, 20)
        'MusicGainEQ1
        Me.MusicGainEQ1.Location = New Point(48, 68)
        Me.MusicGainEQ1.Name = "MusicGainEQ1"
        Me.MusicGainEQ1.Size = New Size(54, 20)
        'MusicGainEQ7
        Me.MusicGainEQ7.Location = New Point(396, 68)
        Me.MusicGainEQ7.Name = "MusicGainEQ7"
        Me.MusicGainEQ7.Size = New Size(54, 20)
        'MusicGainEQ5
        Me.MusicGainEQ5.Location = New Point(280, 68)
        Me.MusicGainEQ5.Name = "MusicGainEQ5"
        Me.MusicGainEQ5.Size = New Size(54, 20)
        'MusicFreqEQ7
        Me.MusicFreqEQ7.Location = New Point(396, 43)
        Me.MusicFreqEQ7.Name = "MusicFreqEQ7"
        Me.MusicFreqEQ7.Size = New Size(54, 20)
        'MusicTypeEQ6
        Me.MusicTypeEQ6.Location = New Point(338, 118)
        Me.MusicTypeEQ6.Name = "MusicTypeEQ6"
        Me.MusicTypeEQ6.Size = New Size(54, 20)
        'MusicFreqEQ5
        Me.MusicFreqEQ5.Location = New Point(280, 43)
        Me.MusicFreqEQ5.Name = "MusicFreqEQ5"
        Me.MusicFreqEQ5.Size = New Size(54, 20)
        'MusicQEQ6
        Me.MusicQEQ6.Location = New Point(338, 93)
        Me.MusicQEQ6.Name = "MusicQEQ6"
        Me.MusicQEQ6.Size = New Size(54, 20)
        'MusicTypeEQ4
        Me.MusicTypeEQ4.Location = New Point(222, 118)
        Me.MusicTypeEQ4.Name = "MusicTypeEQ4"
        Me.MusicTypeEQ4.Size = New Size(54, 20)
        'MusicFreqEQ3
        Me.MusicFreqEQ3.Location = New Point(164, 43)
        Me.MusicFreqEQ3.Name = "MusicFreqEQ3"
        Me.MusicFreqEQ3.Size = New Size(54, 20)
        'MusicQEQ4
        Me.MusicQEQ4.Location = New Point(222, 93)
        Me.MusicQEQ4.Name = "MusicQEQ4"
        Me.MusicQEQ4.Size = New Size(54, 20)
        'MusicTypeEQ1
        Me.MusicTypeEQ1.Location = New Point(48, 118)
        Me.MusicTypeEQ1.Name = "MusicTypeEQ1"
        Me.MusicTypeEQ1.Size = New Size(54, 20)
        'MusicFreqEQ6
        Me.MusicFreqEQ6.Location = New Point(338, 43)
        Me.MusicFreqEQ6.Name = "MusicFreqEQ6"
        Me.MusicFreqEQ6.Size = New Size(54, 20)
        'MusicQEQ1
        Me.MusicQEQ1.Location = New Point(48, 93)
        Me.MusicQEQ1.Name = "MusicQEQ1"
        Me.MusicQEQ1.Size = New Size(54, 20)
        'MusicTypeEQ3
        Me.MusicTypeEQ3.Location = New Point(164, 118)
        Me.MusicTypeEQ3.Name = "MusicTypeEQ3"
        Me.MusicTypeEQ3.Size = New Size(54, 20)
        'MusicFreqEQ4
        Me.MusicFreqEQ4.Location = New Point(222, 43)
        Me.MusicFreqEQ4.Name = "MusicFreqEQ4"
        Me.MusicFreqEQ4.Size = New Size(54, 20)
        'MusicQEQ3
        Me.MusicQEQ3.Location = New Point(164, 93)
        Me.MusicQEQ3.Name = "MusicQEQ3"
        Me.MusicQEQ3.Size = New Size(54, 20)
        'MusicGainEQ6
        Me.MusicGainEQ6.Location = New Point(338, 68)
        Me.MusicGainEQ6.Name = "MusicGainEQ6"
        Me.MusicGainEQ6.Size = New Size(54, 20)
        'MusicGainEQ4
        Me.MusicGainEQ4.Location = New Point(222, 68)
        Me.MusicGainEQ4.Name = "MusicGainEQ4"
        Me.MusicGainEQ4.Size = New Size(54, 20)
        'MusicTypeEQ2
        Me.MusicTypeEQ2.Location = New Point(106, 118)
        Me.MusicTypeEQ2.Name = "MusicTypeEQ2"
        Me.MusicTypeEQ2.Size = New Size(54, 20)
        'MusicQEQ2
        Me.MusicQEQ2.Location = New Point(106, 93)
        Me.MusicQEQ2.Name = "MusicQEQ2"
        Me.MusicQEQ2.Size = New Size(54, 20)
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New Point(454, 168)
        Me.Label9.Name = "Label9"
        'MusicGainEQ3
        Me.MusicGainEQ3.Location = New Point(164, 68)
        Me.MusicGainEQ3.Name = "MusicGainEQ3"
        Me.MusicGainEQ3.Size = New Size(54, 20)
        'MusicGainEQ2
        Me.MusicGainEQ2.Location = New Point(106, 68)
        Me.MusicGainEQ2.Name = "MusicGainEQ2"
        Me.MusicGainEQ2.Size = New Size(54, 20)
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Location = New Point(454, 168)
        Me.Label14.Name = "Label14"
        'MusicEQ
        Me.MusicEQ.AutoSize = True
        Me.MusicEQ.Location = New Point(6, 18)
        Me.MusicEQ.Name = "MusicEQ"
        Me.MusicEQ.Text = "EQ"
        'MusicType
        Me.MusicType.AutoSize = True
        Me.MusicType.Location = New Point(6, 118)
        Me.MusicType.Name = "MusicType"
        Me.MusicType.Text = "Type"
        'MusicQ
        Me.MusicQ.AutoSize = True
        Me.MusicQ.Location = New Point(6, 93)
        Me.MusicQ.Name = "MusicQ"
        Me.MusicQ.Text = "Q"
        'MusicGain
        Me.MusicGain.AutoSize = True
        Me.MusicGain.Location = New Point(6, 68)
        Me.MusicGain.Name = "MusicGain"
        Me.MusicGain.Text = "Gain"
        'MusicFreq
        Me.MusicFreq.AutoSize = True
        Me.MusicFreq.Location = New Point(6, 43)
        Me.MusicFreq.Name = "MusicFreq"
        Me.MusicFreq.Text = "Freq"
        'GroupBox24
        Me.GroupBox24.Controls.Add(Me.Label237)
        Me.GroupBox24.Controls.Add(Me.Label239)
        Me.GroupBox24.Controls.Add(Me.MusicHpf)
        Me.GroupBox24.Controls.Add(Me.MusicHpfSlope)
        Me.GroupBox24.Location = New Point(899, 399)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New Size(237, 78)
        Me.GroupBox24.TabIndex = 5
        Me.GroupBox24.Text = "HPF"
        'Label237
        Me.Label237.AutoSize = True
        Me.Label237.Location = New Point(6, 18)
        Me.Label237.Name = "Label237"
        Me.Label237.Text = "HPF Slope"
        'Label239
        Me.Label239.AutoSize = True
        Me.Label239.Location = New Point(83, 18)
        Me.Label239.Name = "Label239"
        Me.Label239.Text = "HPF Freq"
        'MusicHpf
        Me.MusicHpf.Items.AddRange(New Object() {"309Hz", "303Hz", "297Hz", "292Hz", "286Hz", "281Hz", "275Hz", "270Hz", "265Hz", "260Hz", "255Hz", "250Hz", "245Hz", "241Hz", "236Hz", "231Hz", "227Hz", "223Hz", "218Hz", "214Hz", "210Hz", "206Hz", "202Hz", "198Hz", "195Hz", "191Hz", "187Hz", "184Hz", "180Hz", "177Hz", "173Hz", "170Hz", "167Hz", "164Hz", "161Hz", "157Hz", "154Hz", "152Hz", "149Hz", "146Hz", "143Hz", "140Hz", "138Hz", "135Hz", "132Hz", "130Hz", "127Hz", "125Hz", "123Hz", "120Hz", "118Hz", "116Hz", "114Hz", "111Hz", "109Hz", "107Hz", "105Hz", "103Hz", "101Hz", "99Hz", "97Hz", "95Hz", "94Hz", "91.9Hz", "90.1Hz", "88.4Hz", "86.7Hz", "85Hz", "83.4Hz", "81.8Hz", "80.3Hz", "78.7Hz", "77.2Hz", "75.8Hz", "74.3Hz", "72.9Hz", "71.5Hz", "70.2Hz", "68.8Hz", "67.5Hz", "66.2Hz", "65Hz", "63.7Hz", "62.5Hz", "61.3Hz", "60.1Hz", "59Hz", "57.9Hz", "56.8Hz", "55.7Hz", "54.6Hz", "53.6Hz", "52.6Hz", "51.6Hz", "50.6Hz", "49.6Hz", "48.7Hz", "47.7Hz", "46.8Hz", "45.9Hz", "45.1Hz", "44.2Hz", "43.4Hz", "42.5Hz", "41.7Hz", "40.9Hz", "40.1Hz", "39.4Hz", "38.6Hz", "37.9Hz", "37.2Hz", "36.5Hz", "35.8Hz", "35.1Hz", "34.4Hz", "33.8Hz", "33.1Hz", "32.5Hz", "31.9Hz", "31.3Hz", "30.7Hz", "30.1Hz", "29.5Hz", "28.9Hz", "28.4Hz", "27.8Hz", "27.3Hz", "26.8Hz", "26.3Hz", "25.8Hz", "25.3Hz", "24.8Hz", "24.3Hz", "23.9Hz", "23.4Hz", "23Hz", "22.5Hz", "22.1Hz", "21.7Hz", "21.3Hz", "20.9Hz", "20.5Hz", "20.1Hz", "19.7Hz"})
        Me.MusicHpf.Location = New Point(153, 18)
        Me.MusicHpf.Name = "MusicHpf"
        Me.MusicHpf.Size = New Size(72, 21)
        Me.MusicHpf.Tag = 0
        Me.MusicHpf.TabIndex = 0
        Me.MusicHpf.SelectedIndex = 143
        'MusicHpfSlope
        Me.MusicHpfSlope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MusicHpfSlope.Items.AddRange(New Object() {"12dB", "24dB"})
        Me.MusicHpfSlope.Location = New Point(6, 45)
        Me.MusicHpfSlope.Name = "MusicHpfSlope"
        Me.MusicHpfSlope.Size = New Size(100, 21)
        Me.MusicHpfSlope.Tag = 1
        Me.MusicHpfSlope.TabIndex = 1
        Me.MusicHpfSlope.SelectedIndex = 0
        'GroupBox31
        Me.GroupBox31.Controls.Add(Me.PitchShiftLable)
        Me.GroupBox31.Controls.Add(Me.Label1)
        Me.GroupBox31.Controls.Add(Me.PitchShift)
        Me.GroupBox31.Controls.Add(Me.MusicBassLable)
        Me.GroupBox31.Controls.Add(Me.Label3)
        Me.GroupBox31.Controls.Add(Me.MusicBassTrabar)
        Me.GroupBox31.Controls.Add(Me.MusicWkMd)
        Me.GroupBox31.Controls.Add(Me.Label22)
        Me.GroupBox31.Controls.Add(Me.MusicInGain)
        Me.GroupBox31.Controls.Add(Me.MusicInSel)
        Me.GroupBox31.Controls.Add(Me.MusicInput1)
        Me.GroupBox31.Controls.Add(Me.MusicInput2)
        Me.GroupBox31.Controls.Add(Me.MusicInputGain)
        Me.GroupBox31.Controls.Add(Me.MusicWorkMode)
        Me.GroupBox31.Location = New Point(1004, 18)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New Size(360, 149)
        Me.GroupBox31.TabIndex = 6
        Me.GroupBox31.Text = "Others"
        'PitchShiftLable
        Me.PitchShiftLable.Location = New Point(6, 18)
        Me.PitchShiftLable.Name = "PitchShiftLable"
        Me.PitchShiftLable.Size = New Size(48, 21)
        Me.PitchShiftLable.TabIndex = 0
        Me.PitchShiftLable.Text = "0"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(60, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Music tone"
        'PitchShift
        Me.PitchShift.Location = New Point(144, 18)
        Me.PitchShift.Maximum = 10
        Me.PitchShift.AutoSize = False
        Me.PitchShift.Name = "PitchShift"
        Me.PitchShift.Size = New Size(150, 30)
        Me.PitchShift.TabIndex = 1
        'MusicBassLable
        Me.MusicBassLable.Location = New Point(300, 18)
        Me.MusicBassLable.Name = "MusicBassLable"
        Me.MusicBassLable.Size = New Size(48, 21)
        Me.MusicBassLable.TabIndex = 2
        Me.MusicBassLable.Text = "0"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(6, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Bass incentive"
        'MusicBassTrabar
        Me.MusicBassTrabar.Location = New Point(118, 54)
        Me.MusicBassTrabar.Maximum = 50
        Me.MusicBassTrabar.AutoSize = False
        Me.MusicBassTrabar.Name = "MusicBassTrabar"
        Me.MusicBassTrabar.Size = New Size(150, 30)
        Me.MusicBassTrabar.TabIndex = 3
        'MusicWkMd
        Me.MusicWkMd.AutoSize = True
        Me.MusicWkMd.Location = New Point(274, 54)
        Me.MusicWkMd.Name = "MusicWkMd"
        Me.MusicWkMd.Text = "Work Mode"
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Location = New Point(6, 90)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "Others"
        'MusicInGain
        Me.MusicInGain.AutoSize = True
        Me.MusicInGain.Location = New Point(62, 90)
        Me.MusicInGain.Name = "MusicInGain"
        Me.MusicInGain.Text = "InputGain"
        'MusicInSel
        Me.MusicInSel.AutoSize = True
        Me.MusicInSel.Location = New Point(139, 90)
        Me.MusicInSel.Name = "MusicInSel"
        Me.MusicInSel.Text = "Input Sel"
        'MusicInput1
        Me.MusicInput1.Location = New Point(216, 90)
        Me.MusicInput1.Name = "MusicInput1"
        Me.MusicInput1.Size = New Size(96, 20)
        Me.MusicInput1.Tag = 1
        Me.MusicInput1.TabIndex = 4
        Me.MusicInput1.Text = "Input 1"
        'MusicInput2
        Me.MusicInput2.Location = New Point(6, 116)
        Me.MusicInput2.Name = "MusicInput2"
        Me.MusicInput2.Size = New Size(96, 20)
        Me.MusicInput2.Tag = 0
        Me.MusicInput2.TabIndex = 5
        Me.MusicInput2.Text = "Input 2"
        'MusicInputGain
        Me.MusicInputGain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MusicInputGain.Items.AddRange(New Object() {"0dB", "6dB", "12dB", "18dB"})
        Me.MusicInputGain.Location = New Point(108, 116)
        Me.MusicInputGain.Name = "MusicInputGain"
        Me.MusicInputGain.Size = New Size(100, 21)
        Me.MusicInputGain.TabIndex = 6
        Me.MusicInputGain.SelectedIndex = 0
        'MusicWorkMode
        Me.MusicWorkMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MusicWorkMode.Items.AddRange(New Object() {"唱歌", "的士高", "自动"})
        Me.MusicWorkMode.Location = New Point(214, 116)
        Me.MusicWorkMode.Name = "MusicWorkMode"
        Me.MusicWorkMode.Size = New Size(100, 21)
        Me.MusicWorkMode.Tag = 0
        Me.MusicWorkMode.TabIndex = 7
        Me.MusicWorkMode.SelectedIndex = 0
        'Mic1
        Me.Mic1.Controls.Add(Me.MicGrp)
        Me.Mic1.Name = "Mic1"
        Me.Mic1.Size = New Size(1380, 655)
        Me.Mic1.TabIndex = 2
        Me.Mic1.Text = "Mic1"
        Me.Mic1.UseVisualStyleBackColor = True
        'MicGrp
        Me.MicGrp.Controls.Add(Me.MicBypassEQ)
        Me.MicGrp.Controls.Add(Me.MicResetEQ)
        Me.MicGrp.Controls.Add(Me.MicPic)
        Me.MicGrp.Controls.Add(Me.GroupBox36)
        Me.MicGrp.Controls.Add(Me.MicLimGrp)
        Me.MicGrp.Controls.Add(Me.GroupBox38)
        Me.MicGrp.Location = New Point(3, 3)
        Me.MicGrp.Name = "MicGrp"
        Me.MicGrp.Size = New Size(1374, 649)
        Me.MicGrp.TabIndex = 0
        'MicBypassEQ
        Me.MicBypassEQ.Location = New Point(902, 18)
        Me.MicBypassEQ.Name = "MicBypassEQ"
        Me.MicBypassEQ.Size = New Size(96, 25)
        Me.MicBypassEQ.TabIndex = 0
        Me.MicBypassEQ.Text = "Bypass Mic EQ"
        'MicResetEQ
        Me.MicResetEQ.Location = New Point(902, 47)
        Me.MicResetEQ.Name = "MicResetEQ"
        Me.MicResetEQ.Size = New Size(96, 25)
        Me.MicResetEQ.TabIndex = 1
        Me.MicResetEQ.Text = "Reset Mic EQ"
        'MicPic
        Me.MicPic.BackColor = System.Drawing.Color.Black
        Me.MicPic.Location = New Point(6, 18)
        Me.MicPic.Name = "MicPic"
        Me.MicPic.Size = New Size(890, 375)
        Me.MicPic.TabIndex = 2
        'GroupBox36
        Me.GroupBox36.Controls.Add(Me.FeedBack)
        Me.GroupBox36.Controls.Add(Me.Label20)
        Me.GroupBox36.Controls.Add(Me.Label19)
        Me.GroupBox36.Controls.Add(Me.Label220)
        Me.GroupBox36.Controls.Add(Me.Label21)
        Me.GroupBox36.Controls.Add(Me.MicHpfTrabar)
        Me.GroupBox36.Controls.Add(Me.MicBassTrabar)
        Me.GroupBox36.Controls.Add(Me.MicEffVolLable)
        Me.GroupBox36.Controls.Add(Me.Label25)
        Me.GroupBox36.Controls.Add(Me.MicEffVol)
        Me.GroupBox36.Controls.Add(Me.MicBassLable)
        Me.GroupBox36.Controls.Add(Me.MicHpfLable)
        Me.GroupBox36.Location = New Point(948, 399)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New Size(412, 123)
        Me.GroupBox36.TabIndex = 3
        Me.GroupBox36.Text = "Others"
        'FeedBack
        Me.FeedBack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FeedBack.Items.AddRange(New Object() {"Off", "Low", "Mid", "High"})
        Me.FeedBack.Location = New Point(6, 18)
        Me.FeedBack.Name = "FeedBack"
        Me.FeedBack.Size = New Size(100, 21)
        Me.FeedBack.TabIndex = 0
        Me.FeedBack.SelectedIndex = 0
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Location = New Point(112, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "Mic HPF"
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Location = New Point(175, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Mic BassBoost"
        'Label220
        Me.Label220.AutoSize = True
        Me.Label220.Location = New Point(280, 18)
        Me.Label220.Name = "Label220"
        Me.Label220.Text = "FBE Mode"
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New Point(350, 18)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "Others"
        'MicHpfTrabar
        Me.MicHpfTrabar.Location = New Point(6, 45)
        Me.MicHpfTrabar.Maximum = 205
        Me.MicHpfTrabar.AutoSize = False
        Me.MicHpfTrabar.Name = "MicHpfTrabar"
        Me.MicHpfTrabar.Size = New Size(150, 30)
        Me.MicHpfTrabar.TabIndex = 1
        'MicBassTrabar
        Me.MicBassTrabar.Location = New Point(162, 45)
        Me.MicBassTrabar.Maximum = 50
        Me.MicBassTrabar.AutoSize = False
        Me.MicBassTrabar.Name = "MicBassTrabar"
        Me.MicBassTrabar.Size = New Size(150, 30)
        Me.MicBassTrabar.TabIndex = 2
        'MicEffVolLable
        Me.MicEffVolLable.Location = New Point(318, 45)
        Me.MicEffVolLable.Name = "MicEffVolLable"
        Me.MicEffVolLable.Size = New Size(48, 21)
        Me.MicEffVolLable.TabIndex = 3
        Me.MicEffVolLable.Text = "0"
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Location = New Point(6, 81)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Mic1 Eff vol"
        'MicEffVol
        Me.MicEffVol.Location = New Point(104, 81)
        Me.MicEffVol.Maximum = 100
        Me.MicEffVol.AutoSize = False
        Me.MicEffVol.Name = "MicEffVol"
        Me.MicEffVol.Size = New Size(150, 30)
        Me.MicEffVol.TabIndex = 4
        'MicBassLable
        Me.MicBassLable.Location = New Point(260, 81)
        Me.MicBassLable.Name = "MicBassLable"
        Me.MicBassLable.Size = New Size(48, 21)
        Me.MicBassLable.TabIndex = 5
        Me.MicBassLable.Text = "0"
        'MicHpfLable
        Me.MicHpfLable.Location = New Point(314, 81)
        Me.MicHpfLable.Name = "MicHpfLable"
        Me.MicHpfLable.Size = New Size(48, 21)
        Me.MicHpfLable.TabIndex = 6
        Me.MicHpfLable.Text = "0"
        'MicLimGrp
        Me.MicLimGrp.Controls.Add(Me.MicLimiterPic)
        Me.MicLimGrp.Controls.Add(Me.Label18)
        Me.MicLimGrp.Controls.Add(Me.Label17)
        Me.MicLimGrp.Controls.Add(Me.Label16)
        Me.MicLimGrp.Controls.Add(Me.Label23)
        Me.MicLimGrp.Controls.Add(Me.Label15)
        Me.MicLimGrp.Controls.Add(Me.Label221)
        Me.MicLimGrp.Controls.Add(Me.MicKnee)
        Me.MicLimGrp.Controls.Add(Me.MicRatio)
        Me.MicLimGrp.Controls.Add(Me.MicDecTime)
        Me.MicLimGrp.Controls.Add(Me.MicAttTime)
        Me.MicLimGrp.Controls.Add(Me.MicThreshold)
        Me.MicLimGrp.Location = New Point(1004, 18)
        Me.MicLimGrp.Name = "MicLimGrp"
        Me.MicLimGrp.Size = New Size(286, 176)
        Me.MicLimGrp.TabIndex = 4
        'MicLimiterPic
        Me.MicLimiterPic.BackColor = System.Drawing.Color.Black
        Me.MicLimiterPic.Location = New Point(6, 18)
        Me.MicLimiterPic.Name = "MicLimiterPic"
        Me.MicLimiterPic.Size = New Size(140, 125)
        Me.MicLimiterPic.TabIndex = 0
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New Point(152, 125)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "KneeGain"
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New Point(152, 99)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Ratio"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Location = New Point(152, 73)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Release"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Location = New Point(152, 21)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Threshold"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Location = New Point(152, 47)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Attack"
        'Label221
        Me.Label221.AutoSize = True
        Me.Label221.Location = New Point(6, 150)
        Me.Label221.Name = "Label221"
        Me.Label221.Text = "Limiter"
        'MicKnee
        Me.MicKnee.Items.AddRange(New Object() {"10.0dB", "9.9dB", "9.8dB", "9.7dB", "9.6dB", "9.5dB", "9.4dB", "9.3dB", "9.2dB", "9.1dB", "9.0dB", "8.9dB", "8.8dB", "8.7dB", "8.6dB", "8.5dB", "8.4dB", "8.3dB", "8.2dB", "8.1dB", "8.0dB", "7.9dB", "7.8dB", "7.7dB", "7.6dB", "7.5dB", "7.4dB", "7.3dB", "7.2dB", "7.1dB", "7.0dB", "6.9dB", "6.8dB", "6.7dB", "6.6dB", "6.5dB", "6.4dB", "6.3dB", "6.2dB", "6.1dB", "6.0dB", "5.9dB", "5.8dB", "5.7dB", "5.6dB", "5.5dB", "5.4dB", "5.3dB", "5.2dB", "5.1dB", "5.0dB", "4.9dB", "4.8dB", "4.7dB", "4.6dB", "4.5dB", "4.4dB", "4.3dB", "4.2dB", "4.1dB", "4.0dB", "3.9dB", "3.8dB", "3.7dB", "3.6dB", "3.5dB", "3.4dB", "3.3dB", "3.2dB", "3.1dB", "3.0dB", "2.9dB", "2.8dB", "2.7dB", "2.6dB", "2.5dB", "2.4dB", "2.3dB", "2.2dB", "2.1dB", "2.0dB", "1.9dB", "1.8dB", "1.7dB", "1.6dB", "1.5dB", "1.4dB", "1.3dB", "1.2dB", "1.1dB", "1.0dB", "0.9dB", "0.8dB", "0.7dB", "0.6dB", "0.5dB", "0.4dB", "0.3dB", "0.2dB"})
        Me.MicKnee.Location = New Point(222, 122)
        Me.MicKnee.Name = "MicKnee"
        Me.MicKnee.Size = New Size(58, 21)
        Me.MicKnee.Tag = 4
        Me.MicKnee.TabIndex = 4
        Me.MicKnee.SelectedIndex = 90
        'MicRatio
        Me.MicRatio.Items.AddRange(New Object() {"100:1", "30:1", "26:1", "24:1", "22:1", "20:1", "19:1", "18:1", "17:1", "16:1", "15:1", "14:1", "13:1", "12:1", "11.4:1", "10.8:1", "10.2:1", "9.6:1", "9:1", "8.4:1", "8:1", "7.6:1", "7.2:1", "6.8:1", "6.4:1", "6:1", "5.6:1", "5.2:1", "4.8:1", "4.4:1", "4:1", "3.6:1", "3.2:1", "2.8:1", "2.4:1", "2:1", "1.8:1", "1.6:1", "1.4:1", "1.2:1", "1:1"})
        Me.MicRatio.Location = New Point(222, 96)
        Me.MicRatio.Name = "MicRatio"
        Me.MicRatio.Size = New Size(58, 21)
        Me.MicRatio.Tag = 3
        Me.MicRatio.TabIndex = 3
        Me.MicRatio.SelectedIndex = 30
        'MicDecTime
        Me.MicDecTime.Items.AddRange(New Object() {"32s", "24s", "16s", "12s", "8s", "6s", "4s", "2s"})
        Me.MicDecTime.Location = New Point(222, 70)
        Me.MicDecTime.Name = "MicDecTime"
        Me.MicDecTime.Size = New Size(58, 21)
        Me.MicDecTime.Tag = 2
        Me.MicDecTime.TabIndex = 2
        Me.MicDecTime.SelectedIndex = 4
        'MicAttTime
        Me.MicAttTime.Items.AddRange(New Object() {"90ms", "64ms", "45ms", "32ms", "23ms", "16ms", "11ms", "8ms", "5.7ms", "4ms", "2.8ms", "2ms", "1.4ms", "1ms", "0.7ms", "0.5ms"})
        Me.MicAttTime.Location = New Point(222, 44)
        Me.MicAttTime.Name = "MicAttTime"
        Me.MicAttTime.Size = New Size(58, 21)
        Me.MicAttTime.Tag = 1
        Me.MicAttTime.TabIndex = 1
        Me.MicAttTime.SelectedIndex = 8
        'MicThreshold
        Me.MicThreshold.Items.AddRange(New Object() {"14dB", "13dB", "12dB", "11dB", "10dB", "9dB", "8dB", "7dB", "6dB", "5dB", "4dB", "3dB", "2dB", "1dB", "0dB", "-1dB", "-2dB", "-3dB", "-4dB", "-5dB", "-6dB", "-7dB", "-8dB", "-9dB", "-10dB", "-11dB", "-12dB", "-13dB", "-14dB", "-15dB", "-16dB", "-17dB", "-18dB", "-19dB", "-20dB"})
        Me.MicThreshold.Location = New Point(222, 18)
        Me.MicThreshold.Name = "MicThreshold"
        Me.MicThreshold.Size = New Size(58, 21)
        Me.MicThreshold.Tag = 0
        Me.MicThreshold.TabIndex = 0
        Me.MicThreshold.SelectedIndex = 14
        'GroupBox38
        Me.GroupBox38.Controls.Add(Me.MicBypassEQ7)
        Me.GroupBox38.Controls.Add(Me.MicBypassEQ6)
        Me.GroupBox38.Controls.Add(Me.MicBypassEQ5)
        Me.GroupBox38.Controls.Add(Me.MicBypassEQ4)
        Me.GroupBox38.Controls.Add(Me.MicBypassEQ3)
        Me.GroupBox38.Controls.Add(Me.MicBypassEQ2)
        Me.GroupBox38.Controls.Add(Me.MicBypassEQ1)
        Me.GroupBox38.Controls.Add(Me.Label222)
        Me.GroupBox38.Controls.Add(Me.Label223)
        Me.GroupBox38.Controls.Add(Me.Label224)
        Me.GroupBox38.Controls.Add(Me.Label225)
        Me.GroupBox38.Controls.Add(Me.Label226)
        Me.GroupBox38.Controls.Add(Me.Label227)
        Me.GroupBox38.Controls.Add(Me.Label228)
        Me.GroupBox38.Controls.Add(Me.MicEQ)
        Me.GroupBox38.Controls.Add(Me.MicFreqEQ1)
        Me.GroupBox38.Controls.Add(Me.MicFreqEQ2)
        Me.GroupBox38.Controls.Add(Me.MicTypeEQ7)
        Me.GroupBox38.Controls.Add(Me.MicQEQ7)
        Me.GroupBox38.Controls.Add(Me.MicTypeEQ5)
        Me.GroupBox38.Controls.Add(Me.MicQEQ5)
        Me.GroupBox38.Controls.Add(Me.MicGainEQ1)
        Me.GroupBox38.Controls.Add(Me.MicGainEQ5)
        Me.GroupBox38.Controls.Add(Me.MicFreqEQ7)
        Me.GroupBox38.Controls.Add(Me.MicFreqEQ5)
        Me.GroupBox38.Controls.Add(Me.MicTypeEQ6)
        Me.GroupBox38.Controls.Add(Me.MicQEQ6)
        Me.GroupBox38.Controls.Add(Me.MicFreqEQ3)
        Me.GroupBox38.Controls.Add(Me.MicTypeEQ4)
        Me.GroupBox38.Controls.Add(Me.MicQEQ4)
        Me.GroupBox38.Controls.Add(Me.MicTypeEQ1)
        Me.GroupBox38.Controls.Add(Me.MicFreqEQ6)
        Me.GroupBox38.Controls.Add(Me.MicQEQ1)
        Me.GroupBox38.Controls.Add(Me.MicTypeEQ3)
        Me.GroupBox38.Controls.Add(Me.MicFreqEQ4)
        Me.GroupBox38.Controls.Add(Me.MicQEQ3)
        Me.GroupBox38.Controls.Add(Me.MicGainEQ6)
        Me.GroupBox38.Controls.Add(Me.MicGainEQ4)
        Me.GroupBox38.Controls.Add(Me.Label230)
        Me.GroupBox38.Controls.Add(Me.Label231)
        Me.GroupBox38.Controls.Add(Me.Label232)
        Me.GroupBox38.Controls.Add(Me.MicTypeEQ2)
        Me.GroupBox38.Controls.Add(Me.Label233)
        Me.GroupBox38.Controls.Add(Me.MicQEQ2)
        Me.GroupBox38.Controls.Add(Me.Label234)
        Me.GroupBox38.Controls.Add(Me.MicGainEQ3)
        Me.GroupBox38.Controls.Add(Me.MicGainEQ2)
        Me.GroupBox38.Controls.Add(Me.Panel1)
        Me.GroupBox38.Controls.Add(Me.MicGainEQ7)
        Me.GroupBox38.Location = New Point(6, 399)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New Size(936, 188)
        Me.GroupBox38.TabIndex = 5
        'MicBypassEQ7
        Me.MicBypassEQ7.Location = New Point(396, 143)
        Me.MicBypassEQ7.Name = "MicBypassEQ7"
        Me.MicBypassEQ7.Size = New Size(54, 20)
        Me.MicBypassEQ7.Text = "直通"
        'MicBypassEQ6
        Me.MicBypassEQ6.Location = New Point(338, 143)
        Me.MicBypassEQ6.Name = "MicBypassEQ6"
        Me.MicBypassEQ6.Size = New Size(54, 20)
        Me.MicBypassEQ6.Text = "直通"
        'MicBypassEQ5
        Me.MicBypassEQ5.Location = New Point(280, 143)
        Me.MicBypassEQ5.Name = "MicBypassEQ5"
        Me.MicBypassEQ5.Size = New Size(54, 20)
        Me.MicBypassEQ5.Text = "直通"
        'MicBypassEQ4
        Me.MicBypassEQ4.Location = New Point(222, 143)
        Me.MicBypassEQ4.Name = "MicBypassEQ4"
        Me.MicBypassEQ4.Size = New Size(54, 20)
        Me.MicBypassEQ4.Text = "直通"
        'MicBypassEQ3
        Me.MicBypassEQ3.Location = New Point(164, 143)
        Me.MicBypassEQ3.Name = "MicBypassEQ3"
        Me.MicBypassEQ3.Size = New Size(54, 20)
        Me.MicBypassEQ3.Text = "直通"
        'MicBypassEQ2
        Me.MicBypassEQ2.Location = New Point(106, 143)
        Me.MicBypassEQ2.Name = "MicBypassEQ2"
        Me.MicBypassEQ2.Size = New Size(54, 20)
        Me.MicBypassEQ2.Text = "直通"
        'MicBypassEQ1
        Me.MicBypassEQ1.Location = New Point(48, 143)
        Me.MicBypassEQ1.Name = "MicBypassEQ1"
        Me.MicBypassEQ1.Size = New Size(54, 20)
        Me.MicBypassEQ1.Text = "直通"
        'Label222
        Me.Label222.AutoSize = True
        Me.Label222.Location = New Point(68, 18)
        Me.Label222.Name = "Label222"
        Me.Label222.Text = "1"
        'Label223
        Me.Label223.AutoSize = True
        Me.Label223.Location = New Point(126, 18)
        Me.Label223.Name = "Label223"
        Me.Label223.Text = "2"
        'Label224
        Me.Label224.AutoSize = True
        Me.Label224.Location = New Point(184, 18)
        Me.Label224.Name = "Label224"
        Me.Label224.Text = "3"
        'Label225
        Me.Label225.AutoSize = True
        Me.Label225.Location = New Point(242, 18)
        Me.Label225.Name = "Label225"
        Me.Label225.Text = "4"
        'Label226
        Me.Label226.AutoSize = True
        Me.Label226.Location = New Point(300, 18)
        Me.Label226.Name = "Label226"
        Me.Label226.Text = "5"
        'Label227
        Me.Label227.AutoSize = True
        Me.Label227.Location = New Point(358, 18)
        Me.Label227.Name = "Label227"
        Me.Label227.Text = "6"
        'Label228
        Me.Label228.AutoSize = True
        Me.Label228.Location = New Point(416, 18)
        Me.Label228.Name = "Label228"
        Me.Label228.Text = "7"
        'MicEQ
        Me.MicEQ.AutoSize = True
        Me.MicEQ.Location = New Point(6, 18)
        Me.MicEQ.Name = "MicEQ"
        Me.MicEQ.Text = "EQ"
        'MicFreqEQ1
        Me.MicFreqEQ1.Location = New Point(48, 43)
        Me.MicFreqEQ1.Name = "MicFreqEQ1"
        Me.MicFreqEQ1.Size = New Size(54, 20)
        'MicFreqEQ2
        Me.MicFreqEQ2.Location = New Point(106, 43)
        Me.MicFreqEQ2.Name = "MicFreqEQ2"
        Me.MicFreqEQ2.Size = New Size(54, 20)
        'MicTypeEQ7
        Me.MicTypeEQ7.Location = New Point(396, 118)
        Me.MicTypeEQ7.Name = "MicTypeEQ7"
        Me.MicTypeEQ7.Size = New Size(54, 20)
        'MicQEQ7
        Me.MicQEQ7.Location = New Point(396, 93)
        Me.MicQEQ7.Name = "MicQEQ7"
        Me.MicQEQ7.Size = New Size(54, 20)
        'MicTypeEQ5
        Me.MicTypeEQ5.Location = New Point(280, 118)
        Me.MicTypeEQ5.Name = "MicTypeEQ5"
        Me.MicTypeEQ5.Size = New Size(54, 20)
        'MicQEQ5
        Me.MicQEQ5.Location = New Point(280, 93)
        Me.MicQEQ5.Name = "MicQEQ5"
        Me.MicQEQ5.Size = New Size(54, 20)
        'MicGainEQ1
        Me.MicGainEQ1.Location = New Point(48, 68)
        Me.MicGainEQ1.Name = "MicGainEQ1"
        Me.MicGainEQ1.Size = New Size(54, 20)
        'MicGainEQ5
        Me.MicGainEQ5.Location = New Point(280, 68)
        Me.MicGainEQ5.Name = "MicGainEQ5"
        Me.MicGainEQ5.Size = New Size(54, 20)
        'MicFreqEQ7
        Me.MicFreqEQ7.Location = New Point(396, 43)
        Me.MicFreqEQ7.Name = "MicFreqEQ7"
        Me.MicFreqEQ7.Size = New Size(54, 20)
        'MicFreqEQ5
        Me.MicFreqEQ5.Location = New Point(280, 43)
        Me.MicFreqEQ5.Name = "MicFreqEQ5"
        Me.MicFreqEQ5.Size = New Size(54, 20)
        'MicTypeEQ6
        Me.MicTypeEQ6.Location = New Point(338, 118)
        Me.MicTypeEQ6.Name = "MicTypeEQ6"
        Me.MicTypeEQ6.Size = New Size(54, 20)
        'MicQEQ6
        Me.MicQEQ6.Location = New Point(338, 93)
        Me.MicQEQ6.Name = "MicQEQ6"
        Me.MicQEQ6.Size = New Size(54, 20)
        'MicFreqEQ3
        Me.MicFreqEQ3.Location = New Point(164, 43)
        Me.MicFreqEQ3.Name = "MicFreqEQ3"
        Me.MicFreqEQ3.Size = New Size(54, 20)
        'MicTypeEQ4
        Me.MicTypeEQ4.Location = New Point(222, 118)
        Me.MicTypeEQ4.Name = "MicTypeEQ4"
        Me.MicTypeEQ4.Size = New Size(54, 20)
        'MicQEQ4
        Me.MicQEQ4.Location = New Point(222, 93)
        Me.MicQEQ4.Name = "MicQEQ4"
        Me.MicQEQ4.Size = New Size(54, 20)
        'MicTypeEQ1
        Me.MicTypeEQ1.Location = New Point(48, 118)
        Me.MicTypeEQ1.Name = "MicTypeEQ1"
        Me.MicTypeEQ1.Size = New Size(54, 20)
        'MicFreqEQ6
        Me.MicFreqEQ6.Location = New Point(338, 43)
        Me.MicFreqEQ6.Name = "MicFreqEQ6"
        Me.MicFreqEQ6.Size = New Size(54, 20)
        'MicQEQ1
        Me.MicQEQ1.Location = New Point(48, 93)
        Me.MicQEQ1.Name = "MicQEQ1"
        Me.MicQEQ1.Size = New Size(54, 20)
        'MicTypeEQ3
        Me.MicTypeEQ3.Location = New Point(164, 118)
        Me.MicTypeEQ3.Name = "MicTypeEQ3"
        Me.MicTypeEQ3.Size = New Size(54, 20)
        'MicFreqEQ4
        Me.MicFreqEQ4.Location = New Point(222, 43)
        Me.MicFreqEQ4.Name = "MicFreqEQ4"
        Me.MicFreqEQ4.Size = New Size(54, 20)
        'MicQEQ3
        Me.MicQEQ3.Location = New Point(164, 93)
        Me.MicQEQ3.Name = "MicQEQ3"
        Me.MicQEQ3.Size = New Size(54, 20)
        'MicGainEQ6
        Me.MicGainEQ6.Location = New Point(338, 68)
        Me.MicGainEQ6.Name = "MicGainEQ6"
        Me.MicGainEQ6.Size = New Size(54, 20)
        'MicGainEQ4
        Me.MicGainEQ4.Location = New Point(222, 68)
        Me.MicGainEQ4.Name = "MicGainEQ4"
        Me.MicGainEQ4.Size = New Size(54, 20)
        'Label230
        Me.Label230.AutoSize = True
        Me.Label230.Location = New Point(6, 118)
        Me.Label230.Name = "Label230"
        Me.Label230.Text = "Type"
        'Label231
        Me.Label231.AutoSize = True
        Me.Label231.Location = New Point(6, 93)
        Me.Label231.Name = "Label231"
        Me.Label231.Text = "Q"
        'Label232
        Me.Label232.AutoSize = True
        Me.Label232.Location = New Point(6, 68)
        Me.Label232.Name = "Label232"
        Me.Label232.Text = "Gain"
        'MicTypeEQ2
        Me.MicTypeEQ2.Location = New Point(106, 118)
        Me.MicTypeEQ2.Name = "MicTypeEQ2"
        Me.MicTypeEQ2.Size = New Size(54, 20)
        'Label233
        Me.Label233.AutoSize = True
        Me.Label233.Location = New Point(6, 43)
        Me.Label233.Name = "Label233"
        Me.Label233.Text = "Freq"
        'MicQEQ2
        Me.MicQEQ2.Location = New Point(106, 93)
        Me.MicQEQ2.Name = "MicQEQ2"
        Me.MicQEQ2.Size = New Size(54, 20)
        'Label234
        Me.Label234.AutoSize = True
        Me.Label234.Location = New Point(6, 168)
        Me.Label234.Name = "Label234"
        'MicGainEQ3
        Me.MicGainEQ3.Location = New Point(164, 68)
        Me.MicGainEQ3.Name = "MicGainEQ3"
        Me.MicGainEQ3.Size = New Size(54, 20)
        'MicGainEQ2
        Me.MicGainEQ2.Location = New Point(106, 68)
        Me.MicGainEQ2.Name = "MicGainEQ2"
        Me.MicGainEQ2.Size = New Size(54, 20)
        'Panel1
        Me.Panel1.Controls.Add(Me.MicBypassEQ15)
        Me.Panel1.Controls.Add(Me.MicBypassEQ14)
        Me.Panel1.Controls.Add(Me.MicBypassEQ13)
        Me.Panel1.Controls.Add(Me.MicBypassEQ12)
        Me.Panel1.Controls.Add(Me.MicBypassEQ11)
        Me.Panel1.Controls.Add(Me.MicBypassEQ10)
        Me.Panel1.Controls.Add(Me.MicBypassEQ9)
        Me.Panel1.Controls.Add(Me.MicBypassEQ8)
        Me.Panel1.Controls.Add(Me.Label92)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label49)
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Controls.Add(Me.Label52)
        Me.Panel1.Controls.Add(Me.Label74)
        Me.Panel1.Controls.Add(Me.Label76)
        Me.Panel1.Controls.Add(Me.Label91)
        Me.Panel1.Controls.Add(Me.MicFreqEQ8)
        Me.Panel1.Controls.Add(Me.MicFreqEQ9)
        Me.Panel1.Controls.Add(Me.MicTypeEQ15)
        Me.Panel1.Controls.Add(Me.MicTypeEQ14)
        Me.Panel1.Controls.Add(Me.MicQEQ15)
        Me.Panel1.Controls.Add(Me.MicQEQ14)
        Me.Panel1.Controls.Add(Me.MicTypeEQ12)
        Me.Panel1.Controls.Add(Me.MicQEQ12)
        Me.Panel1.Controls.Add(Me.MicGainEQ8)
        Me.Panel1.Controls.Add(Me.MicGainEQ15)
        Me.Panel1.Controls.Add(Me.MicGainEQ14)
        Me.Panel1.Controls.Add(Me.MicGainEQ12)
        Me.Panel1.Controls.Add(Me.MicFreqEQ15)
        Me.Panel1.Controls.Add(Me.MicFreqEQ14)
        Me.Panel1.Controls.Add(Me.MicFreqEQ12)
        Me.Panel1.Controls.Add(Me.MicTypeEQ13)
        Me.Panel1.Controls.Add(Me.MicQEQ13)
        Me.Panel1.Controls.Add(Me.MicFreqEQ10)
        Me.Panel1.Controls.Add(Me.MicTypeEQ11)
        Me.Panel1.Controls.Add(Me.MicQEQ11)
        Me.Panel1.Controls.Add(Me.MicTypeEQ8)
        Me.Panel1.Controls.Add(Me.MicFreqEQ13)
        Me.Panel1.Controls.Add(Me.MicQEQ8)
        Me.Panel1.Controls.Add(Me.MicTypeEQ10)
        Me.Panel1.Controls.Add(Me.MicFreqEQ11)
        Me.Panel1.Controls.Add(Me.MicQEQ10)
        Me.Panel1.Controls.Add(Me.MicGainEQ13)
        Me.Panel1.Controls.Add(Me.MicGainEQ11)
        Me.Panel1.Controls.Add(Me.MicTypeEQ9)
        Me.Panel1.Controls.Add(Me.MicQEQ9)
        Me.Panel1.Controls.Add(Me.MicGainEQ10)
        Me.Panel1.Controls.Add(Me.MicGainEQ9)
        Me.Panel1.Location = New Point(460, 14)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New Size(470, 154)
        Me.Panel1.TabIndex = 0
        'MicBypassEQ15
        Me.MicBypassEQ15.Location = New Point(406, 129)
        Me.MicBypassEQ15.Name = "MicBypassEQ15"
        Me.MicBypassEQ15.Size = New Size(54, 20)
        Me.MicBypassEQ15.Text = "直通"
        'MicBypassEQ14
        Me.MicBypassEQ14.Location = New Point(348, 129)
        Me.MicBypassEQ14.Name = "MicBypassEQ14"
        Me.MicBypassEQ14.Size = New Size(54, 20)
        Me.MicBypassEQ14.Text = "直通"
        'MicBypassEQ13
        Me.MicBypassEQ13.Location = New Point(290, 129)
        Me.MicBypassEQ13.Name = "MicBypassEQ13"
        Me.MicBypassEQ13.Size = New Size(54, 20)
        Me.MicBypassEQ13.Text = "直通"
        'MicBypassEQ12
        Me.MicBypassEQ12.Location = New Point(232, 129)
        Me.MicBypassEQ12.Name = "MicBypassEQ12"
        Me.MicBypassEQ12.Size = New Size(54, 20)
        Me.MicBypassEQ12.Text = "直通"
        'MicBypassEQ11
        Me.MicBypassEQ11.Location = New Point(174, 129)
        Me.MicBypassEQ11.Name = "MicBypassEQ11"
        Me.MicBypassEQ11.Size = New Size(54, 20)
        Me.MicBypassEQ11.Text = "直通"
        'MicBypassEQ10
        Me.MicBypassEQ10.Location = New Point(116, 129)
        Me.MicBypassEQ10.Name = "MicBypassEQ10"
        Me.MicBypassEQ10.Size = New Size(54, 20)
        Me.MicBypassEQ10.Text = "直通"
        'MicBypassEQ9
        Me.MicBypassEQ9.Location = New Point(58, 129)
        Me.MicBypassEQ9.Name = "MicBypassEQ9"
        Me.MicBypassEQ9.Size = New Size(54, 20)
        Me.MicBypassEQ9.Text = "直通"
        'MicBypassEQ8
        Me.MicBypassEQ8.Location = New Point(0, 129)
        Me.MicBypassEQ8.Name = "MicBypassEQ8"
        Me.MicBypassEQ8.Size = New Size(54, 20)
        Me.MicBypassEQ8.Text = "直通"
        'Label92
        Me.Label92.AutoSize = True
        Me.Label92.Location = New Point(20, 4)
        Me.Label92.Name = "Label92"
        Me.Label92.Text = "8"
        'Label36
        Me.Label36.AutoSize = True
        Me.Label36.Location = New Point(78, 4)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "9"
        'Label49
        Me.Label49.AutoSize = True
        Me.Label49.Location = New Point(136, 4)
        Me.Label49.Name = "Label49"
        Me.Label49.Text = "10"
        'Label51
        Me.Label51.AutoSize = True
        Me.Label51.Location = New Point(194, 4)
        Me.Label51.Name = "Label51"
        Me.Label51.Text = "11"
        'Label52
        Me.Label52.AutoSize = True
        Me.Label52.Location = New Point(252, 4)
        Me.Label52.Name = "Label52"
        Me.Label52.Text = "12"
        'Label74
        Me.Label74.AutoSize = True
        Me.Label74.Location = New Point(310, 4)
        Me.Label74.Name = "Label74"
        Me.Label74.Text = "13"
        'Label76
        Me.Label76.AutoSize = True
        Me.Label76.Location = New Point(368, 4)
        Me.Label76.Name = "Label76"
        Me.Label76.Text = "14"
        'Label91
        Me.Label91.AutoSize = True
        Me.Label91.Location = New Point(426, 4)
        Me.Label91.Name = "Label91"
        Me.Label91.Text = "15"
        'MicFreqEQ8
        Me.MicFreqEQ8.Location = New Point(0, 29)
        Me.MicFreqEQ8.Name = "MicFreqEQ8"
        Me.MicFreqEQ8.Size = New Size(54, 20)
        'MicFreqEQ9
        Me.MicFreqEQ9.Location = New Point(58, 29)
        Me.MicFreqEQ9.Name = "MicFreqEQ9"
        Me.MicFreqEQ9.Size = New Size(54, 20)
        'MicTypeEQ15
        Me.MicTypeEQ15.Location = New Point(406, 104)
        Me.MicTypeEQ15.Name = "MicTypeEQ15"
        Me.MicTypeEQ15.Size = New Size(54, 20)
        'MicTypeEQ14
        Me.MicTypeEQ14.Location = New Point(348, 104)
        Me.MicTypeEQ14.Name = "MicTypeEQ14"
        Me.MicTypeEQ14.Size = New Size(54, 20)
        'MicQEQ15
        Me.MicQEQ15.Location = New Point(406, 79)
        Me.MicQEQ15.Name = "MicQEQ15"
        Me.MicQEQ15.Size = New Size(54, 20)
        'MicQEQ14
        Me.MicQEQ14.Location = New Point(348, 79)
        Me.MicQEQ14.Name = "MicQEQ14"
        Me.MicQEQ14.Size = New Size(54, 20)
        'MicTypeEQ12
        Me.MicTypeEQ12.Location = New Point(232, 104)
        Me.MicTypeEQ12.Name = "MicTypeEQ12"
        Me.MicTypeEQ12.Size = New Size(54, 20)
        'MicQEQ12
        Me.MicQEQ12.Location = New Point(232, 79)
        Me.MicQEQ12.Name = "MicQEQ12"
        Me.MicQEQ12.Size = New Size(54, 20)
        'MicGainEQ8
        Me.MicGainEQ8.Location = New Point(0, 54)
        Me.MicGainEQ8.Name = "MicGainEQ8"
        Me.MicGainEQ8.Size = New Size(54, 20)
        'MicGainEQ15
        Me.MicGainEQ15.Location = New Point(406, 54)
        Me.MicGainEQ15.Name = "MicGainEQ15"
        Me.MicGainEQ15.Size = New Size(54, 20)
        'MicGainEQ14
        Me.MicGainEQ14.Location = New Point(348, 54)
        Me.MicGainEQ14.Name = "MicGainEQ14"
        Me.MicGainEQ14.Size = New Size(54, 20)
        'MicGainEQ12
        Me.MicGainEQ12.Location = New Point(232, 54)
        Me.MicGainEQ12.Name = "MicGainEQ12"
        Me.MicGainEQ12.Size = New Size(54, 20)
        'MicFreqEQ15
        Me.MicFreqEQ15.Location = New Point(406, 29)
        Me.MicFreqEQ15.Name = "MicFreqEQ15"
        Me.MicFreqEQ15.Size = New Size(54, 20)
        'MicFreqEQ14
        Me.MicFreqEQ14.Location = New Point(348, 29)
        Me.MicFreqEQ14.Name = "MicFreqEQ14"
        Me.MicFreqEQ14.Size = New Size(54, 20)
        'MicFreqEQ12
        Me.MicFreqEQ12.Location = New Point(232, 29)
        Me.MicFreqEQ12.Name = "MicFreqEQ12"
        Me.MicFreqEQ12.Size = New Size(54, 20)
        'MicTypeEQ13
        Me.MicTypeEQ13.Location = New Point(290, 104)
        Me.MicTypeEQ13.Name = "MicTypeEQ13"
        Me.MicTypeEQ13.Size = New Size(54, 20)
        'MicQEQ13
        Me.MicQEQ13.Location = New Point(290, 79)
        Me.MicQEQ13.Name = "MicQEQ13"
        Me.MicQEQ13.Size = New Size(54, 20)
        'MicFreqEQ10
        Me.MicFreqEQ10.Location = New Point(116, 29)
        Me.MicFreqEQ10.Name = "MicFreqEQ10"
        Me.MicFreqEQ10.Size = New Size(54, 20)
        'MicTypeEQ11
        Me.MicTypeEQ11.Location = New Point(174, 104)
        Me.MicTypeEQ11.Name = "MicTypeEQ11"
        Me.MicTypeEQ11.Size = New Size(54, 20)
        'MicQEQ11
        Me.MicQEQ11.Location = New Point(174, 79)
        Me.MicQEQ11.Name = "MicQEQ11"
        Me.MicQEQ11.Size = New Size(54, 20)
        'MicTypeEQ8
        Me.MicTypeEQ8.Location = New Point(0, 104)
        Me.MicTypeEQ8.Name = "MicTypeEQ8"
        Me.MicTypeEQ8.Size = New Size(54, 20)
        'MicFreqEQ13
        Me.MicFreqEQ13.Location = New Point(290, 29)
        Me.MicFreqEQ13.Name = "MicFreqEQ13"
        Me.MicFreqEQ13.Size = New Size(54, 20)
        'MicQEQ8
        Me.MicQEQ8.Location = New Point(0, 79)
        Me.MicQEQ8.Name = "MicQEQ8"
        Me.MicQEQ8.Size = New Size(54, 20)
        'MicTypeEQ10
        Me.MicTypeEQ10.Location = New Point(116, 104)
        Me.MicTypeEQ10.Name = "MicTypeEQ10"
        Me.MicTypeEQ10.Size = New Size(54, 20)
        'MicFreqEQ11
        Me.MicFreqEQ11.Location = New Point(174, 29)
        Me.MicFreqEQ11.Name = "MicFreqEQ11"
        Me.MicFreqEQ11.Size = New Size(54, 20)
        'MicQEQ10
        Me.MicQEQ10.Location = New Point(116, 79)
        Me.MicQEQ10.Name = "MicQEQ10"
        Me.MicQEQ10.Size = New Size(54, 20)
        'MicGainEQ13
        Me.MicGainEQ13.Location = New Point(290, 54)
        Me.MicGainEQ13.Name = "MicGainEQ13"
        Me.MicGainEQ13.Size = New Size(54, 20)
        'MicGainEQ11
        Me.MicGainEQ11.Location = New Point(174, 54)
        Me.MicGainEQ11.Name = "MicGainEQ11"
        Me.MicGainEQ11.Size = New Size(54, 20)
        'MicTypeEQ9
        Me.MicTypeEQ9.Location = New Point(58, 104)
        Me.MicTypeEQ9.Name = "MicTypeEQ9"
        Me.MicTypeEQ9.Size = New Size(54, 20)
        'MicQEQ9
        Me.MicQEQ9.Location = New Point(58, 79)
        Me.MicQEQ9.Name = "MicQEQ9"
        Me.MicQEQ9.Size = New Size(54, 20)
        'MicGainEQ10
        Me.MicGainEQ10.Location = New Point(116, 54)
        Me.MicGainEQ10.Name = "MicGainEQ10"
        Me.MicGainEQ10.Size = New Size(54, 20)
        'MicGainEQ9
        Me.MicGainEQ9.Location = New Point(58, 54)
        Me.MicGainEQ9.Name = "MicGainEQ9"
        Me.MicGainEQ9.Size = New Size(54, 20)
        'MicGainEQ7
        Me.MicGainEQ7.Location = New Point(396, 68)
        Me.MicGainEQ7.Name = "MicGainEQ7"
        Me.MicGainEQ7.Size = New Size(54, 20)
        'MIC22
        Me.MIC22.Controls.Add(Me.Mic2Grp)
        Me.MIC22.Name = "MIC22"
        Me.MIC22.Size = New Size(1380, 655)
        Me.MIC22.TabIndex = 3
        Me.MIC22.Text = "Mic2"
        Me.MIC22.UseVisualStyleBackColor = True
        'Mic2Grp
        Me.Mic2Grp.Controls.Add(Me.GroupBox18)
        Me.Mic2Grp.Controls.Add(Me.Mic2LimGrp)
        Me.Mic2Grp.Controls.Add(Me.GroupBox22)
        Me.Mic2Grp.Controls.Add(Me.Mic2Pic)
        Me.Mic2Grp.Controls.Add(Me.Mic2ResetEQ)
        Me.Mic2Grp.Controls.Add(Me.Mic2BypassEQ)
        Me.Mic2Grp.Location = New Point(3, 3)
        Me.Mic2Grp.Name = "Mic2Grp"
        Me.Mic2Grp.Size = New Size(1374, 649)
        Me.Mic2Grp.TabIndex = 0
        'GroupBox18
        Me.GroupBox18.Controls.Add(Me.Mic2EffVolLable)
        Me.GroupBox18.Controls.Add(Me.Label26)
        Me.GroupBox18.Controls.Add(Me.Mic2EffVol)
        Me.GroupBox18.Controls.Add(Me.Label30)
        Me.GroupBox18.Controls.Add(Me.Label41)
        Me.GroupBox18.Controls.Add(Me.Label67)
        Me.GroupBox18.Controls.Add(Me.Label117)
        Me.GroupBox18.Controls.Add(Me.Mic2BassLable)
        Me.GroupBox18.Controls.Add(Me.Mic2HpfLable)
        Me.GroupBox18.Controls.Add(Me.FeedBack2)
        Me.GroupBox18.Controls.Add(Me.Mic2HpfTrabar)
        Me.GroupBox18.Controls.Add(Me.Mic2BassTrabar)
        Me.GroupBox18.Location = New Point(948, 399)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New Size(383, 159)
        Me.GroupBox18.TabIndex = 0
        Me.GroupBox18.Text = "Others"
        'Mic2EffVolLable
        Me.Mic2EffVolLable.Location = New Point(6, 18)
        Me.Mic2EffVolLable.Name = "Mic2EffVolLable"
        Me.Mic2EffVolLable.Size = New Size(48, 21)
        Me.Mic2EffVolLable.TabIndex = 0
        Me.Mic2EffVolLable.Text = "0"
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Location = New Point(60, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Text = "Mic2 Eff vol"
        'Mic2EffVol
        Me.Mic2EffVol.Location = New Point(158, 18)
        Me.Mic2EffVol.Maximum = 100
        Me.Mic2EffVol.AutoSize = False
        Me.Mic2EffVol.Name = "Mic2EffVol"
        Me.Mic2EffVol.Size = New Size(150, 30)
        Me.Mic2EffVol.TabIndex = 1
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Location = New Point(314, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Text = "Mic HPF"
        'Label41
        Me.Label41.AutoSize = True
        Me.Label41.Location = New Point(6, 54)
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "Mic2 BassBoost"
        'Label67
        Me.Label67.AutoSize = True
        Me.Label67.Location = New Point(118, 54)
        Me.Label67.Name = "Label67"
        Me.Label67.Text = "FBE Mode"
        'Label117
        Me.Label117.AutoSize = True
        Me.Label117.Location = New Point(188, 54)
        Me.Label117.Name = "Label117"
        Me.Label117.Text = "Others"
        'Mic2BassLable
        Me.Mic2BassLable.Location = New Point(244, 54)
        Me.Mic2BassLable.Name = "Mic2BassLable"
        Me.Mic2BassLable.Size = New Size(48, 21)
        Me.Mic2BassLable.TabIndex = 2
        Me.Mic2BassLable.Text = "0"
        'Mic2HpfLable
        Me.Mic2HpfLable.Location = New Point(298, 54)
        Me.Mic2HpfLable.Name = "Mic2HpfLable"
        Me.Mic2HpfLable.Size = New Size(48, 21)
        Me.Mic2HpfLable.TabIndex = 3
        Me.Mic2HpfLable.Text = "0"
        'FeedBack2
        Me.FeedBack2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FeedBack2.Items.AddRange(New Object() {"Off", "Low", "Mid", "High"})
        Me.FeedBack2.Location = New Point(6, 81)
        Me.FeedBack2.Name = "FeedBack2"
        Me.FeedBack2.Size = New Size(100, 21)
        Me.FeedBack2.TabIndex = 4
        Me.FeedBack2.SelectedIndex = 0
        'Mic2HpfTrabar
        Me.Mic2HpfTrabar.Location = New Point(112, 81)
        Me.Mic2HpfTrabar.Maximum = 205
        Me.Mic2HpfTrabar.AutoSize = False
        Me.Mic2HpfTrabar.Name = "Mic2HpfTrabar"
        Me.Mic2HpfTrabar.Size = New Size(150, 30)
        Me.Mic2HpfTrabar.TabIndex = 5
        'Mic2BassTrabar
        Me.Mic2BassTrabar.Location = New Point(6, 117)
        Me.Mic2BassTrabar.Maximum = 50
        Me.Mic2BassTrabar.AutoSize = False
        Me.Mic2BassTrabar.Name = "Mic2BassTrabar"
        Me.Mic2BassTrabar.Size = New Size(150, 30)
        Me.Mic2BassTrabar.TabIndex = 6
        'Mic2LimGrp
        Me.Mic2LimGrp.Controls.Add(Me.Label145)
        Me.Mic2LimGrp.Controls.Add(Me.Label146)
        Me.Mic2LimGrp.Controls.Add(Me.Label164)
        Me.Mic2LimGrp.Controls.Add(Me.Label169)
        Me.Mic2LimGrp.Controls.Add(Me.Label179)
        Me.Mic2LimGrp.Controls.Add(Me.Label183)
        Me.Mic2LimGrp.Controls.Add(Me.Mic2LimiterPic)
        Me.Mic2LimGrp.Controls.Add(Me.Mic2Knee)
        Me.Mic2LimGrp.Controls.Add(Me.Mic2Ratio)
        Me.Mic2LimGrp.Controls.Add(Me.Mic2DecTime)
        Me.Mic2LimGrp.Controls.Add(Me.Mic2Threshold)
        Me.Mic2LimGrp.Controls.Add(Me.Mic2AttTime)
        Me.Mic2LimGrp.Location = New Point(1004, 18)
        Me.Mic2LimGrp.Name = "Mic2LimGrp"
        Me.Mic2LimGrp.Size = New Size(286, 176)
        Me.Mic2LimGrp.TabIndex = 1
        'Label145
        Me.Label145.AutoSize = True
        Me.Label145.Location = New Point(152, 125)
        Me.Label145.Name = "Label145"
        Me.Label145.Text = "KneeGain"
        'Label146
        Me.Label146.AutoSize = True
        Me.Label146.Location = New Point(152, 99)
        Me.Label146.Name = "Label146"
        Me.Label146.Text = "Ratio"
        'Label164
        Me.Label164.AutoSize = True
        Me.Label164.Location = New Point(152, 73)
        Me.Label164.Name = "Label164"
        Me.Label164.Text = "Release"
        'Label169
        Me.Label169.AutoSize = True
        Me.Label169.Location = New Point(152, 21)
        Me.Label169.Name = "Label169"
        Me.Label169.Text = "Threshold"
        'Label179
        Me.Label179.AutoSize = True
        Me.Label179.Location = New Point(152, 47)
        Me.Label179.Name = "Label179"
        Me.Label179.Text = "Attack"
        'Label183
        Me.Label183.AutoSize = True
        Me.Label183.Location = New Point(6, 150)
        Me.Label183.Name = "Label183"
        Me.Label183.Text = "Limiter"
        'Mic2LimiterPic
        Me.Mic2LimiterPic.BackColor = System.Drawing.Color.Black
        Me.Mic2LimiterPic.Location = New Point(6, 18)
        Me.Mic2LimiterPic.Name = "Mic2LimiterPic"
        Me.Mic2LimiterPic.Size = New Size(140, 125)
        Me.Mic2LimiterPic.TabIndex = 0
        'Mic2Knee
        Me.Mic2Knee.Items.AddRange(New Object() {"10.0dB", "9.9dB", "9.8dB", "9.7dB", "9.6dB", "9.5dB", "9.4dB", "9.3dB", "9.2dB", "9.1dB", "9.0dB", "8.9dB", "8.8dB", "8.7dB", "8.6dB", "8.5dB", "8.4dB", "8.3dB", "8.2dB", "8.1dB", "8.0dB", "7.9dB", "7.8dB", "7.7dB", "7.6dB", "7.5dB", "7.4dB", "7.3dB", "7.2dB", "7.1dB", "7.0dB", "6.9dB", "6.8dB", "6.7dB", "6.6dB", "6.5dB", "6.4dB", "6.3dB", "6.2dB", "6.1dB", "6.0dB", "5.9dB", "5.8dB", "5.7dB", "5.6dB", "5.5dB", "5.4dB", "5.3dB", "5.2dB", "5.1dB", "5.0dB", "4.9dB", "4.8dB", "4.7dB", "4.6dB", "4.5dB", "4.4dB", "4.3dB", "4.2dB", "4.1dB", "4.0dB", "3.9dB", "3.8dB", "3.7dB", "3.6dB", "3.5dB", "3.4dB", "3.3dB", "3.2dB", "3.1dB", "3.0dB", "2.9dB", "2.8dB", "2.7dB", "2.6dB", "2.5dB", "2.4dB", "2.3dB", "2.2dB", "2.1dB", "2.0dB", "1.9dB", "1.8dB", "1.7dB", "1.6dB", "1.5dB", "1.4dB", "1.3dB", "1.2dB", "1.1dB", "1.0dB", "0.9dB", "0.8dB", "0.7dB", "0.6dB", "0.5dB", "0.4dB", "0.3dB", "0.2dB"})
        Me.Mic2Knee.Location = New Point(222, 122)
        Me.Mic2Knee.Name = "Mic2Knee"
        Me.Mic2Knee.Size = New Size(58, 21)
        Me.Mic2Knee.Tag = 4
        Me.Mic2Knee.TabIndex = 4
        Me.Mic2Knee.SelectedIndex = 90
        'Mic2Ratio
        Me.Mic2Ratio.Items.AddRange(New Object() {"100:1", "30:1", "26:1", "24:1", "22:1", "20:1", "19:1", "18:1", "17:1", "16:1", "15:1", "14:1", "13:1", "12:1", "11.4:1", "10.8:1", "10.2:1", "9.6:1", "9:1", "8.4:1", "8:1", "7.6:1", "7.2:1", "6.8:1", "6.4:1", "6:1", "5.6:1", "5.2:1", "4.8:1", "4.4:1", "4:1", "3.6:1", "3.2:1", "2.8:1", "2.4:1", "2:1", "1.8:1", "1.6:1", "1.4:1", "1.2:1", "1:1"})
        Me.Mic2Ratio.Location = New Point(222, 96)
        Me.Mic2Ratio.Name = "Mic2Ratio"
        Me.Mic2Ratio.Size = New Size(58, 21)
        Me.Mic2Ratio.Tag = 3
        Me.Mic2Ratio.TabIndex = 3
        Me.Mic2Ratio.SelectedIndex = 30
        'Mic2DecTime
        Me.Mic2DecTime.Items.AddRange(New Object() {"32s", "24s", "16s", "12s", "8s", "6s", "4s", "2s"})
        Me.Mic2DecTime.Location = New Point(222, 70)
        Me.Mic2DecTime.Name = "Mic2DecTime"
        Me.Mic2DecTime.Size = New Size(58, 21)
        Me.Mic2DecTime.Tag = 2
        Me.Mic2DecTime.TabIndex = 2
        Me.Mic2DecTime.SelectedIndex = 4
        'Mic2Threshold
        Me.Mic2Threshold.Items.AddRange(New Object() {"14dB", "13dB", "12dB", "11dB", "10dB", "9dB", "8dB", "7dB", "6dB", "5dB", "4dB", "3dB", "2dB", "1dB", "0dB", "-1dB", "-2dB", "-3dB", "-4dB", "-5dB", "-6dB", "-7dB", "-8dB", "-9dB", "-10dB", "-11dB", "-12dB", "-13dB", "-14dB", "-15dB", "-16dB", "-17dB", "-18dB", "-19dB", "-20dB"})
        Me.Mic2Threshold.Location = New Point(222, 18)
        Me.Mic2Threshold.Name = "Mic2Threshold"
        Me.Mic2Threshold.Size = New Size(58, 21)
        Me.Mic2Threshold.Tag = 0
        Me.Mic2Threshold.TabIndex = 0
        Me.Mic2Threshold.SelectedIndex = 14
        'Mic2AttTime
        Me.Mic2AttTime.Items.AddRange(New Object() {"90ms", "64ms", "45ms", "32ms", "23ms", "16ms", "11ms", "8ms", "5.7ms", "4ms", "2.8ms", "2ms", "1.4ms", "1ms", "0.7ms", "0.5ms"})
        Me.Mic2AttTime.Location = New Point(222, 44)
        Me.Mic2AttTime.Name = "Mic2AttTime"
        Me.Mic2AttTime.Size = New Size(58, 21)
        Me.Mic2AttTime.Tag = 1
        Me.Mic2AttTime.TabIndex = 1
        Me.Mic2AttTime.SelectedIndex = 8
        'GroupBox22
        Me.GroupBox22.Controls.Add(Me.Panel2)
        Me.GroupBox22.Controls.Add(Me.Label209)
        Me.GroupBox22.Controls.Add(Me.Label210)
        Me.GroupBox22.Controls.Add(Me.Label211)
        Me.GroupBox22.Controls.Add(Me.Label212)
        Me.GroupBox22.Controls.Add(Me.Label213)
        Me.GroupBox22.Controls.Add(Me.Label214)
        Me.GroupBox22.Controls.Add(Me.Label189)
        Me.GroupBox22.Controls.Add(Me.Label191)
        Me.GroupBox22.Controls.Add(Me.Label197)
        Me.GroupBox22.Controls.Add(Me.Label198)
        Me.GroupBox22.Controls.Add(Me.Mic2BypassEQ7)
        Me.GroupBox22.Controls.Add(Me.Mic2BypassEQ6)
        Me.GroupBox22.Controls.Add(Me.Mic2BypassEQ5)
        Me.GroupBox22.Controls.Add(Me.Mic2BypassEQ4)
        Me.GroupBox22.Controls.Add(Me.Mic2BypassEQ3)
        Me.GroupBox22.Controls.Add(Me.Mic2BypassEQ2)
        Me.GroupBox22.Controls.Add(Me.Mic2BypassEQ1)
        Me.GroupBox22.Controls.Add(Me.Mic2FreqEQ1)
        Me.GroupBox22.Controls.Add(Me.Mic2FreqEQ2)
        Me.GroupBox22.Controls.Add(Me.Mic2TypeEQ7)
        Me.GroupBox22.Controls.Add(Me.Mic2QEQ7)
        Me.GroupBox22.Controls.Add(Me.Mic2TypeEQ5)
        Me.GroupBox22.Controls.Add(Me.Mic2QEQ5)
        Me.GroupBox22.Controls.Add(Me.Mic2GainEQ1)
        Me.GroupBox22.Controls.Add(Me.Mic2GainEQ7)
        Me.GroupBox22.Controls.Add(Me.Mic2GainEQ5)
        Me.GroupBox22.Controls.Add(Me.Mic2FreqEQ7)
        Me.GroupBox22.Controls.Add(Me.Mic2FreqEQ5)
        Me.GroupBox22.Controls.Add(Me.Mic2TypeEQ6)
        Me.GroupBox22.Controls.Add(Me.Mic2QEQ6)
        Me.GroupBox22.Controls.Add(Me.Mic2FreqEQ3)
        Me.GroupBox22.Controls.Add(Me.Mic2TypeEQ4)
        Me.GroupBox22.Controls.Add(Me.Mic2QEQ4)
        Me.GroupBox22.Controls.Add(Me.Mic2TypeEQ1)
        Me.GroupBox22.Controls.Add(Me.Mic2FreqEQ6)
        Me.GroupBox22.Controls.Add(Me.Mic2QEQ1)
        Me.GroupBox22.Controls.Add(Me.Mic2TypeEQ3)
        Me.GroupBox22.Controls.Add(Me.Mic2FreqEQ4)
        Me.GroupBox22.Controls.Add(Me.Mic2QEQ3)
        Me.GroupBox22.Controls.Add(Me.Mic2GainEQ6)
        Me.GroupBox22.Controls.Add(Me.Mic2GainEQ4)
        Me.GroupBox22.Controls.Add(Me.Mic2TypeEQ2)
        Me.GroupBox22.Controls.Add(Me.Mic2QEQ2)
        Me.GroupBox22.Controls.Add(Me.Mic2GainEQ3)
        Me.GroupBox22.Controls.Add(Me.Mic2GainEQ2)
        Me.GroupBox22.Location = New Point(6, 399)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New Size(936, 188)
        Me.GroupBox22.TabIndex = 2
        'Panel2
        Me.Panel2.Controls.Add(Me.Label185)
        Me.Panel2.Controls.Add(Me.Label186)
        Me.Panel2.Controls.Add(Me.Label199)
        Me.Panel2.Controls.Add(Me.Label201)
        Me.Panel2.Controls.Add(Me.Label202)
        Me.Panel2.Controls.Add(Me.Label203)
        Me.Panel2.Controls.Add(Me.Label204)
        Me.Panel2.Controls.Add(Me.Label205)
        Me.Panel2.Controls.Add(Me.Label206)
        Me.Panel2.Controls.Add(Me.Label207)
        Me.Panel2.Controls.Add(Me.Label208)
        Me.Panel2.Controls.Add(Me.Mic2BypassEQ15)
        Me.Panel2.Controls.Add(Me.Mic2BypassEQ14)
        Me.Panel2.Controls.Add(Me.Mic2BypassEQ13)
        Me.Panel2.Controls.Add(Me.Mic2BypassEQ12)
        Me.Panel2.Controls.Add(Me.Mic2BypassEQ11)
        Me.Panel2.Controls.Add(Me.Mic2BypassEQ10)
        Me.Panel2.Controls.Add(Me.Mic2BypassEQ9)
        Me.Panel2.Controls.Add(Me.Mic2BypassEQ8)
        Me.Panel2.Controls.Add(Me.Mic2FreqEQ8)
        Me.Panel2.Controls.Add(Me.Mic2FreqEQ9)
        Me.Panel2.Controls.Add(Me.Mic2TypeEQ15)
        Me.Panel2.Controls.Add(Me.Mic2TypeEQ14)
        Me.Panel2.Controls.Add(Me.Mic2QEQ15)
        Me.Panel2.Controls.Add(Me.Mic2QEQ14)
        Me.Panel2.Controls.Add(Me.Mic2TypeEQ12)
        Me.Panel2.Controls.Add(Me.Mic2QEQ12)
        Me.Panel2.Controls.Add(Me.Mic2GainEQ8)
        Me.Panel2.Controls.Add(Me.Mic2GainEQ15)
        Me.Panel2.Controls.Add(Me.Mic2GainEQ14)
        Me.Panel2.Controls.Add(Me.Mic2GainEQ12)
        Me.Panel2.Controls.Add(Me.Mic2FreqEQ15)
        Me.Panel2.Controls.Add(Me.Mic2FreqEQ14)
        Me.Panel2.Controls.Add(Me.Mic2FreqEQ12)
        Me.Panel2.Controls.Add(Me.Mic2TypeEQ13)
        Me.Panel2.Controls.Add(Me.Mic2QEQ13)
        Me.Panel2.Controls.Add(Me.Mic2FreqEQ10)
        Me.Panel2.Controls.Add(Me.Mic2TypeEQ11)
        Me.Panel2.Controls.Add(Me.Mic2QEQ11)
        Me.Panel2.Controls.Add(Me.Mic2TypeEQ8)
        Me.Panel2.Controls.Add(Me.Mic2FreqEQ13)
        Me.Panel2.Controls.Add(Me.Mic2QEQ8)
        Me.Panel2.Controls.Add(Me.Mic2TypeEQ10)
        Me.Panel2.Controls.Add(Me.Mic2FreqEQ11)
        Me.Panel2.Controls.Add(Me.Mic2QEQ10)
        Me.Panel2.Controls.Add(Me.Mic2GainEQ13)
        Me.Panel2.Controls.Add(Me.Mic2GainEQ11)
        Me.Panel2.Controls.Add(Me.Mic2TypeEQ9)
        Me.Panel2.Controls.Add(Me.Mic2QEQ9)
        Me.Panel2.Controls.Add(Me.Mic2GainEQ10)
        Me.Panel2.Controls.Add(Me.Mic2GainEQ9)
        Me.Panel2.Location = New Point(460, 14)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New Size(470, 154)
        Me.Panel2.TabIndex = 0
        'Label185
        Me.Label185.AutoSize = True
        Me.Label185.Location = New Point(20, 4)
        Me.Label185.Name = "Label185"
        Me.Label185.Text = "8"
        'Label186
        Me.Label186.AutoSize = True
        Me.Label186.Location = New Point(78, 4)
        Me.Label186.Name = "Label186"
        Me.Label186.Text = "9"
        'Label199
        Me.Label199.AutoSize = True
        Me.Label199.Location = New Point(136, 4)
        Me.Label199.Name = "Label199"
        Me.Label199.Text = "10"
        'Label201
        Me.Label201.AutoSize = True
        Me.Label201.Location = New Point(194, 4)
        Me.Label201.Name = "Label201"
        Me.Label201.Text = "11"
        'Label202
        Me.Label202.AutoSize = True
        Me.Label202.Location = New Point(252, 4)
        Me.Label202.Name = "Label202"
        Me.Label202.Text = "12"
        'Label203
        Me.Label203.AutoSize = True
        Me.Label203.Location = New Point(310, 4)
        Me.Label203.Name = "Label203"
        Me.Label203.Text = "13"
        'Label204
        Me.Label204.AutoSize = True
        Me.Label204.Location = New Point(368, 4)
        Me.Label204.Name = "Label204"
        Me.Label204.Text = "14"
        'Label205
        Me.Label205.AutoSize = True
        Me.Label205.Location = New Point(426, 4)
        Me.Label205.Name = "Label205"
        Me.Label205.Text = "15"
        'Label206
        Me.Label206.AutoSize = True
        Me.Label206.Location = New Point(464, 4)
        Me.Label206.Name = "Label206"
        'Label207
        Me.Label207.AutoSize = True
        Me.Label207.Location = New Point(464, 4)
        Me.Label207.Name = "Label207"
        'Label208
        Me.Label208.AutoSize = True
        Me.Label208.Location = New Point(464, 4)
        Me.Label208.Name = "Label208"
        'Mic2BypassEQ15
        Me.Mic2BypassEQ15.Location = New Point(406, 129)
        Me.Mic2BypassEQ15.Name = "Mic2BypassEQ15"
        Me.Mic2BypassEQ15.Size = New Size(54, 20)
        Me.Mic2BypassEQ15.Text = "直通"
        'Mic2BypassEQ14
        Me.Mic2BypassEQ14.Location = New Point(348, 129)
        Me.Mic2BypassEQ14.Name = "Mic2BypassEQ14"
        Me.Mic2BypassEQ14.Size = New Size(54, 20)
        Me.Mic2BypassEQ14.Text = "直通"
        'Mic2BypassEQ13
        Me.Mic2BypassEQ13.Location = New Point(290, 129)
        Me.Mic2BypassEQ13.Name = "Mic2BypassEQ13"
        Me.Mic2BypassEQ13.Size = New Size(54, 20)
        Me.Mic2BypassEQ13.Text = "直通"
        'Mic2BypassEQ12
        Me.Mic2BypassEQ12.Location = New Point(232, 129)
        Me.Mic2BypassEQ12.Name = "Mic2BypassEQ12"
        Me.Mic2BypassEQ12.Size = New Size(54, 20)
        Me.Mic2BypassEQ12.Text = "直通"
        'Mic2BypassEQ11
        Me.Mic2BypassEQ11.Location = New Point(174, 129)
        Me.Mic2BypassEQ11.Name = "Mic2BypassEQ11"
        Me.Mic2BypassEQ11.Size = New Size(54, 20)
        Me.Mic2BypassEQ11.Text = "直通"
        'Mic2BypassEQ10
        Me.Mic2BypassEQ10.Location = New Point(116, 129)
        Me.Mic2BypassEQ10.Name = "Mic2BypassEQ10"
        Me.Mic2BypassEQ10.Size = New Size(54, 20)
        Me.Mic2BypassEQ10.Text = "直通"
        'Mic2BypassEQ9
        Me.Mic2BypassEQ9.Location = New Point(58, 129)
        Me.Mic2BypassEQ9.Name = "Mic2BypassEQ9"
        Me.Mic2BypassEQ9.Size = New Size(54, 20)
        Me.Mic2BypassEQ9.Text = "直通"
        'Mic2BypassEQ8
        Me.Mic2BypassEQ8.Location = New Point(0, 129)
        Me.Mic2BypassEQ8.Name = "Mic2BypassEQ8"
        Me.Mic2BypassEQ8.Size = New Size(54, 20)
        Me.Mic2BypassEQ8.Text = "直通"
        'Mic2FreqEQ8
        Me.Mic2FreqEQ8.Location = New Point(0, 29)
        Me.Mic2FreqEQ8.Name = "Mic2FreqEQ8"
        Me.Mic2FreqEQ8.Size = New Size(54, 20)
        'Mic2FreqEQ9
        Me.Mic2FreqEQ9.Location = New Point(58, 29)
        Me.Mic2FreqEQ9.Name = "Mic2FreqEQ9"
        Me.Mic2FreqEQ9.Size = New Size(54, 20)
        'Mic2TypeEQ15
        Me.Mic2TypeEQ15.Location = New Point(406, 104)
        Me.Mic2TypeEQ15.Name = "Mic2TypeEQ15"
        Me.Mic2TypeEQ15.Size = New Size(54, 20)
        'Mic2TypeEQ14
        Me.Mic2TypeEQ14.Location = New Point(348, 104)
        Me.Mic2TypeEQ14.Name = "Mic2TypeEQ14"
        Me.Mic2TypeEQ14.Size = New Size(54, 20)
        'Mic2QEQ15
        Me.Mic2QEQ15.Location = New Point(406, 79)
        Me.Mic2QEQ15.Name = "Mic2QEQ15"
        Me.Mic2QEQ15.Size = New Size(54, 20)
        'Mic2QEQ14
        Me.Mic2QEQ14.Location = New Point(348, 79)
        Me.Mic2QEQ14.Name = "Mic2QEQ14"
        Me.Mic2QEQ14.Size = New Size(54, 20)
        'Mic2TypeEQ12
        Me.Mic2TypeEQ12.Location = New Point(232, 104)
        Me.Mic2TypeEQ12.Name = "Mic2TypeEQ12"
        Me.Mic2TypeEQ12.Size = New Size(54, 20)
        'Mic2QEQ12
        Me.Mic2QEQ12.Location = New Point(232, 79)
        Me.Mic2QEQ12.Name = "Mic2QEQ12"
        Me.Mic2QEQ12.Size = New Size(54, 20)
        'Mic2GainEQ8
        Me.Mic2GainEQ8.Location = New Point(0, 54)
        Me.Mic2GainEQ8.Name = "Mic2GainEQ8"
        Me.Mic2GainEQ8.Size = New Size(54, 20)
        'Mic2GainEQ15
        Me.Mic2GainEQ15.Location = New Point(406, 54)
        Me.Mic2GainEQ15.Name = "Mic2GainEQ15"
        Me.Mic2GainEQ15.Size = New Size(54, 20)
        'Mic2GainEQ14
        Me.Mic2GainEQ14.Location = New Point(348, 54)
        Me.Mic2GainEQ14.Name = "Mic2GainEQ14"
        Me.Mic2GainEQ14.Size = New Size(54, 20)
        'Mic2GainEQ12
        Me.Mic2GainEQ12.Location = New Point(232, 54)
        Me.Mic2GainEQ12.Name = "Mic2GainEQ12"
        Me.Mic2GainEQ12.Size = New Size(54, 20)
        'Mic2FreqEQ15
        Me.Mic2FreqEQ15.Location = New Point(406, 29)
        Me.Mic2FreqEQ15.Name = "Mic2FreqEQ15"
        Me.Mic2FreqEQ15.Size = New Size(54, 20)
        'Mic2FreqEQ14
        Me.Mic2FreqEQ14.Location = New Point(348, 29)
        Me.Mic2FreqEQ14.Name = "Mic2FreqEQ14"
        Me.Mic2FreqEQ14.Size = New Size(54, 20)
        'Mic2FreqEQ12
        Me.Mic2FreqEQ12.Location = New Point(232, 29)
        Me.Mic2FreqEQ12.Name = "Mic2FreqEQ12"
        Me.Mic2FreqEQ12.Size = New Size(54, 20)
        'Mic2TypeEQ13
        Me.Mic2TypeEQ13.Location = New Point(290, 104)
        Me.Mic2TypeEQ13.Name = "Mic2TypeEQ13"
        Me.Mic2TypeEQ13.Size = New Size(54, 20)
        'Mic2QEQ13
        Me.Mic2QEQ13.Location = New Point(290, 79)
        Me.Mic2QEQ13.Name = "Mic2QEQ13"
        Me.Mic2QEQ13.Size = New Size(54, 20)
        'Mic2FreqEQ10
        Me.Mic2FreqEQ10.Location = New Point(116, 29)
        Me.Mic2FreqEQ10.Name = "Mic2FreqEQ10"
        Me.Mic2FreqEQ10.Size = New Size(54, 20)
        'Mic2TypeEQ11
        Me.Mic2TypeEQ11.Location = New Point(174, 104)
        Me.Mic2TypeEQ11.Name = "Mic2TypeEQ11"
        Me.Mic2TypeEQ11.Size = New Size(54, 20)
        'Mic2QEQ11
        Me.Mic2QEQ11.Location = New Point(174, 79)
        Me.Mic2QEQ11.Name = "Mic2QEQ11"
        Me.Mic2QEQ11.Size = New Size(54, 20)
        'Mic2TypeEQ8
        Me.Mic2TypeEQ8.Location = New Point(0, 104)
        Me.Mic2TypeEQ8.Name = "Mic2TypeEQ8"
        Me.Mic2TypeEQ8.Size = New Size(54, 20)
        'Mic2FreqEQ13
        Me.Mic2FreqEQ13.Location = New Point(290, 29)
        Me.Mic2FreqEQ13.Name = "Mic2FreqEQ13"
        Me.Mic2FreqEQ13.Size = New Size(54, 20)
        'Mic2QEQ8
        Me.Mic2QEQ8.Location = New Point(0, 79)
        Me.Mic2QEQ8.Name = "Mic2QEQ8"
        Me.Mic2QEQ8.Size = New Size(54, 20)
        'Mic2TypeEQ10
        Me.Mic2TypeEQ10.Location = New Point(116, 104)
        Me.Mic2TypeEQ10.Name = "Mic2TypeEQ10"
        Me.Mic2TypeEQ10.Size = New Size(54, 20)
        'Mic2FreqEQ11
        Me.Mic2FreqEQ11.Location = New Point(174, 29)
        Me.Mic2FreqEQ11.Name = "Mic2FreqEQ11"
        Me.Mic2FreqEQ11.Size = New Size(54, 20)
        'Mic2QEQ10
        Me.Mic2QEQ10.Location = New Point(116, 79)
        Me.Mic2QEQ10.Name = "Mic2QEQ10"
        Me.Mic2QEQ10.Size = New Size(54, 20)
        'Mic2GainEQ13
        Me.Mic2GainEQ13.Location = New Point(290, 54)
        Me.Mic2GainEQ13.Name = "Mic2GainEQ13"
        Me.Mic2GainEQ13.Size = New Size(54, 20)
        'Mic2GainEQ11
        Me.Mic2GainEQ11.Location = New Point(174, 54)
        Me.Mic2GainEQ11.Name = "Mic2GainEQ11"
        Me.Mic2GainEQ11.Size = New Size(54, 20)
        'Mic2TypeEQ9
        Me.Mic2TypeEQ9.Location = New Point(58, 104)
        Me.Mic2TypeEQ9.Name = "Mic2TypeEQ9"
        Me.Mic2TypeEQ9.Size = New Size(54, 20)
        'Mic2QEQ9
        Me.Mic2QEQ9.Location = New Point(58, 79)
        Me.Mic2QEQ9.Name = "Mic2QEQ9"
        Me.Mic2QEQ9.Size = New Size(54, 20)
        'Mic2GainEQ10
        Me.Mic2GainEQ10.Location = New Point(116, 54)
        Me.Mic2GainEQ10.Name = "Mic2GainEQ10"
        Me.Mic2GainEQ10.Size = New Size(54, 20)
        'Mic2GainEQ9
        Me.Mic2GainEQ9.Location = New Point(58, 54)
        Me.Mic2GainEQ9.Name = "Mic2GainEQ9"
        Me.Mic2GainEQ9.Size = New Size(54, 20)
        'Label209
        Me.Label209.AutoSize = True
        Me.Label209.Location = New Point(6, 18)
        Me.Label209.Name = "Label209"
        Me.Label209.Text = "EQ"
        'Label210
        Me.Label210.AutoSize = True
        Me.Label210.Location = New Point(6, 118)
        Me.Label210.Name = "Label210"
        Me.Label210.Text = "Type"
        'Label211
        Me.Label211.AutoSize = True
        Me.Label211.Location = New Point(6, 93)
        Me.Label211.Name = "Label211"
        Me.Label211.Text = "Q"
        'Label212
        Me.Label212.AutoSize = True
        Me.Label212.Location = New Point(6, 68)
        Me.Label212.Name = "Label212"
        Me.Label212.Text = "Gain"
        'Label213
        Me.Label213.AutoSize = True
        Me.Label213.Location = New Point(6, 43)
        Me.Label213.Name = "Label213"
        Me.Label213.Text = "Freq"
        'Label214
        Me.Label214.AutoSize = True
        Me.Label214.Location = New Point(68, 18)
        Me.Label214.Name = "Label214"
        Me.Label214.Text = "1"
        'Label189
        Me.Label189.AutoSize = True
        Me.Label189.Location = New Point(126, 18)
        Me.Label189.Name = "Label189"
        Me.Label189.Text = "2"
        'Label191
        Me.Label191.AutoSize = True
        Me.Label191.Location = New Point(184, 18)
        Me.Label191.Name = "Label191"
        Me.Label191.Text = "3"
        'Label197
        Me.Label197.AutoSize = True
        Me.Label197.Location = New Point(242, 18)
        Me.Label197.Name = "Label197"
        Me.Label197.Text = "4"
        'Label198
        Me.Label198.AutoSize = True
        Me.Label198.Location = New Point(300, 18)
        Me.Label198.Name = "Label198"
        Me.Label198.Text = "5"
        'Mic2BypassEQ7
        Me.Mic2BypassEQ7.Location = New Point(396, 143)
        Me.Mic2BypassEQ7.Name = "Mic2BypassEQ7"
        Me.Mic2BypassEQ7.Size = New Size(54, 20)
        Me.Mic2BypassEQ7.Text = "直通"
        'Mic2BypassEQ6
        Me.Mic2BypassEQ6.Location = New Point(338, 143)
        Me.Mic2BypassEQ6.Name = "Mic2BypassEQ6"
        Me.Mic2BypassEQ6.Size = New Size(54, 20)
        Me.Mic2BypassEQ6.Text = "直通"
        'Mic2BypassEQ5
        Me.Mic2BypassEQ5.Location = New Point(280, 143)
        Me.Mic2BypassEQ5.Name = "Mic2BypassEQ5"
        Me.Mic2BypassEQ5.Size = New Size(54, 20)
        Me.Mic2BypassEQ5.Text = "直通"
        'Mic2BypassEQ4
        Me.Mic2BypassEQ4.Location = New Point(222, 143)
        Me.Mic2BypassEQ4.Name = "Mic2BypassEQ4"
        Me.Mic2BypassEQ4.Size = New Size(54, 20)
        Me.Mic2BypassEQ4.Text = "直通"
        'Mic2BypassEQ3
        Me.Mic2BypassEQ3.Location = New Point(164, 143)
        Me.Mic2BypassEQ3.Name = "Mic2BypassEQ3"
        Me.Mic2BypassEQ3.Size = New Size(54, 20)
        Me.Mic2BypassEQ3.Text = "直通"
        'Mic2BypassEQ2
        Me.Mic2BypassEQ2.Location = New Point(106, 143)
        Me.Mic2BypassEQ2.Name = "Mic2BypassEQ2"
        Me.Mic2BypassEQ2.Size = New Size(54, 20)
        Me.Mic2BypassEQ2.Text = "直通"
        'Mic2BypassEQ1
        Me.Mic2BypassEQ1.Location = New Point(48, 143)
        Me.Mic2BypassEQ1.Name = "Mic2BypassEQ1"
        Me.Mic2BypassEQ1.Size = New Size(54, 20)
        Me.Mic2BypassEQ1.Text = "直通"
        'Mic2FreqEQ1
        Me.Mic2FreqEQ1.Location = New Point(48, 43)
        Me.Mic2FreqEQ1.Name = "Mic2FreqEQ1"
        Me.Mic2FreqEQ1.Size = New Size(54, 20)
        'Mic2FreqEQ2
        Me.Mic2FreqEQ2.Location = New Point(106, 43)
        Me.Mic2FreqEQ2.Name = "Mic2FreqEQ2"
        Me.Mic2FreqEQ2.Size = New Size(54, 20)
        'Mic2TypeEQ7
        Me.Mic2TypeEQ7.Location = New Point(396, 118)
        Me.Mic2TypeEQ7.Name = "Mic2TypeEQ7"
        Me.Mic2TypeEQ7.Size = New Size(54, 20)
        'Mic2QEQ7
        Me.Mic2QEQ7.Location = New Point(396, 93)
        Me.Mic2QEQ7.Name = "Mic2QEQ7"
        Me.Mic2QEQ7.Size = New Size(54, 20)
        'Mic2TypeEQ5
        Me.Mic2TypeEQ5.Location = New Point(280, 118)
        Me.Mic2TypeEQ5.Name = "Mic2TypeEQ5"
        Me.Mic2TypeEQ5.Size = New Size(54, 20)
        'Mic2QEQ5
        Me.Mic2QEQ5.Location = New Point(280, 93)
        Me.Mic2QEQ5.Name = "Mic2QEQ5"
        Me.Mic2QEQ5.Size = New Size(54, 20)
        'Mic2GainEQ1
        Me.Mic2GainEQ1.Location = New Point(48, 68)
        Me.Mic2GainEQ1.Name = "Mic2GainEQ1"
        Me.Mic2GainEQ1.Size = New Size(54, 20)
        'Mic2GainEQ7
        Me.Mic2GainEQ7.Location = New Point(396, 68)
        Me.Mic2GainEQ7.Name = "Mic2GainEQ7"
        Me.Mic2GainEQ7.Size = New Size(54, 20)
        'Mic2GainEQ5
        Me.Mic2GainEQ5.Location = New Point(280, 68)
        Me.Mic2GainEQ5.Name = "Mic2GainEQ5"
        Me.Mic2GainEQ5.Size = New Size(54, 20)
        'Mic2FreqEQ7
        Me.Mic2FreqEQ7.Location = New Point(396, 43)
        Me.Mic2FreqEQ7.Name = "Mic2FreqEQ7"
        Me.Mic2FreqEQ7.Size = New Size(54, 20)
        'Mic2FreqEQ5
        Me.Mic2FreqEQ5.Location = New Point(280, 43)
        Me.Mic2FreqEQ5.Name = "Mic2FreqEQ5"
        Me.Mic2FreqEQ5.Size = New Size(54, 20)
        'Mic2TypeEQ6
        Me.Mic2TypeEQ6.Location = New Point(338, 118)
        Me.Mic2TypeEQ6.Name = "Mic2TypeEQ6"
        Me.Mic2TypeEQ6.Size = New Size(54, 20)
        'Mic2QEQ6
        Me.Mic2QEQ6.Location = New Point(338, 93)
        Me.Mic2QEQ6.Name = "Mic2QEQ6"
        Me.Mic2QEQ6.Size = New Size(54, 20)
        'Mic2FreqEQ3
        Me.Mic2FreqEQ3.Location = New Point(164, 43)
        Me.Mic2FreqEQ3.Name = "Mic2FreqEQ3"
        Me.Mic2FreqEQ3.Size = New Size(54, 20)
        'Mic2TypeEQ4
        Me.Mic2TypeEQ4.Location = New Point(222, 118)
        Me.Mic2TypeEQ4.Name = "Mic2TypeEQ4"
        Me.Mic2TypeEQ4.Size = New Size(54, 20)
        'Mic2QEQ4
        Me.Mic2QEQ4.Location = New Point(222, 93)
        Me.Mic2QEQ4.Name = "Mic2QEQ4"
        Me.Mic2QEQ4.Size = New Size(54, 20)
        'Mic2TypeEQ1
        Me.Mic2TypeEQ1.Location = New Point(48, 118)
        Me.Mic2TypeEQ1.Name = "Mic2TypeEQ1"
        Me.Mic2TypeEQ1.Size = New Size(54, 20)
        'Mic2FreqEQ6
        Me.Mic2FreqEQ6.Location = New Point(338, 43)
        Me.Mic2FreqEQ6.Name = "Mic2FreqEQ6"
        Me.Mic2FreqEQ6.Size = New Size(54, 20)
        'Mic2QEQ1
        Me.Mic2QEQ1.Location = New Point(48, 93)
        Me.Mic2QEQ1.Name = "Mic2QEQ1"
        Me.Mic2QEQ1.Size = New Size(54, 20)
        'Mic2TypeEQ3
        Me.Mic2TypeEQ3.Location = New Point(164, 118)
        Me.Mic2TypeEQ3.Name = "Mic2TypeEQ3"
        Me.Mic2TypeEQ3.Size = New Size(54, 20)
        'Mic2FreqEQ4
        Me.Mic2FreqEQ4.Location = New Point(222, 43)
        Me.Mic2FreqEQ4.Name = "Mic2FreqEQ4"
        Me.Mic2FreqEQ4.Size = New Size(54, 20)
        'Mic2QEQ3
        Me.Mic2QEQ3.Location = New Point(164, 93)
        Me.Mic2QEQ3.Name = "Mic2QEQ3"
        Me.Mic2QEQ3.Size = New Size(54, 20)
        'Mic2GainEQ6
        Me.Mic2GainEQ6.Location = New Point(338, 68)
        Me.Mic2GainEQ6.Name = "Mic2GainEQ6"
        Me.Mic2GainEQ6.Size = New Size(54, 20)
        'Mic2GainEQ4
        Me.Mic2GainEQ4.Location = New Point(222, 68)
        Me.Mic2GainEQ4.Name = "Mic2GainEQ4"
        Me.Mic2GainEQ4.Size = New Size(54, 20)
        'Mic2TypeEQ2
        Me.Mic2TypeEQ2.Location = New Point(106, 118)
        Me.Mic2TypeEQ2.Name = "Mic2TypeEQ2"
        Me.Mic2TypeEQ2.Size = New Size(54, 20)
        'Mic2QEQ2
        Me.Mic2QEQ2.Location = New Point(106, 93)
        Me.Mic2QEQ2.Name = "Mic2QEQ2"
        Me.Mic2QEQ2.Size = New Size(54, 20)
        'Mic2GainEQ3
        Me.Mic2GainEQ3.Location = New Point(164, 68)
        Me.Mic2GainEQ3.Name = "Mic2GainEQ3"
        Me.Mic2GainEQ3.Size = New Size(54, 20)
        'Mic2GainEQ2
        Me.Mic2GainEQ2.Location = New Point(106, 68)
        Me.Mic2GainEQ2.Name = "Mic2GainEQ2"
        Me.Mic2GainEQ2.Size = New Size(54, 20)
        'Mic2Pic
        Me.Mic2Pic.BackColor = System.Drawing.Color.Black
        Me.Mic2Pic.Location = New Point(6, 18)
        Me.Mic2Pic.Name = "Mic2Pic"
        Me.Mic2Pic.Size = New Size(890, 375)
        Me.Mic2Pic.TabIndex = 3
        'Mic2ResetEQ
        Me.Mic2ResetEQ.Location = New Point(902, 18)
        Me.Mic2ResetEQ.Name = "Mic2ResetEQ"
        Me.Mic2ResetEQ.Size = New Size(96, 25)
        Me.Mic2ResetEQ.TabIndex = 4
        Me.Mic2ResetEQ.Text = "Reset Mic EQ"
        'Mic2BypassEQ
        Me.Mic2BypassEQ.Location = New Point(902, 47)
        Me.Mic2BypassEQ.Name = "Mic2BypassEQ"
        Me.Mic2BypassEQ.Size = New Size(96, 25)
        Me.Mic2BypassEQ.TabIndex = 5
        Me.Mic2BypassEQ.Text = "Bypass Mic EQ"
        'Echo
        Me.Echo.Controls.Add(Me.EffectGrp)
        Me.Echo.Name = "Echo"
        Me.Echo.Size = New Size(1380, 655)
        Me.Echo.TabIndex = 4
        Me.Echo.Text = "Echo"
        Me.Echo.UseVisualStyleBackColor = True
        'EffectGrp
        Me.EffectGrp.Controls.Add(Me.EffectBypassEQ)
        Me.EffectGrp.Controls.Add(Me.EffectResetEQ)
        Me.EffectGrp.Controls.Add(Me.GroupBox3)
        Me.EffectGrp.Controls.Add(Me.GroupBox5)
        Me.EffectGrp.Controls.Add(Me.GroupBox4)
        Me.EffectGrp.Controls.Add(Me.EffectPic)
        Me.EffectGrp.Location = New Point(3, 3)
        Me.EffectGrp.Name = "EffectGrp"
        Me.EffectGrp.Size = New Size(1374, 649)
        Me.EffectGrp.TabIndex = 0
        'EffectBypassEQ
        Me.EffectBypassEQ.Location = New Point(902, 18)
        Me.EffectBypassEQ.Name = "EffectBypassEQ"
        Me.EffectBypassEQ.Size = New Size(96, 25)
        Me.EffectBypassEQ.TabIndex = 0
        Me.EffectBypassEQ.Text = "Bypass Echo EQ"
        'EffectResetEQ
        Me.EffectResetEQ.Location = New Point(902, 47)
        Me.EffectResetEQ.Name = "EffectResetEQ"
        Me.EffectResetEQ.Size = New Size(96, 25)
        Me.EffectResetEQ.TabIndex = 1
        Me.EffectResetEQ.Text = "Reset Echo EQ"
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.EchoVolPhase)
        Me.GroupBox3.Controls.Add(Me.Label35)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.EchoLpf)
        Me.GroupBox3.Controls.Add(Me.EchoHpf)
        Me.GroupBox3.Controls.Add(Me.EchoVolTrabar)
        Me.GroupBox3.Controls.Add(Me.EchoVolLable)
        Me.GroupBox3.Controls.Add(Me.EchoDirectVolLable)
        Me.GroupBox3.Controls.Add(Me.EchoDirectVolTrabar)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.EchoDirectVolPhase)
        Me.GroupBox3.Location = New Point(6, 399)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New Size(369, 125)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.Text = "Echo"
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Location = New Point(6, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Vol(F4)"
        'EchoVolPhase
        Me.EchoVolPhase.Location = New Point(69, 18)
        Me.EchoVolPhase.Name = "EchoVolPhase"
        Me.EchoVolPhase.Size = New Size(28, 23)
        Me.EchoVolPhase.TabIndex = 0
        Me.EchoVolPhase.Text = "+"
        'Label35
        Me.Label35.AutoSize = True
        Me.Label35.Location = New Point(103, 18)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Echo HPF"
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Location = New Point(173, 18)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Echo LPF"
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Location = New Point(243, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "Echo"
        'EchoLpf
        Me.EchoLpf.Items.AddRange(New Object() {"20.6kHz", "20.2kHz", "19.8kHz", "19.4kHz", "19kHz", "18.7kHz", "18.3kHz", "18kHz", "17.6kHz", "17.3kHz", "17kHz", "16.6kHz", "16.3kHz", "16kHz", "15.7kHz", "15.4kHz", "15.1kHz", "14.8kHz", "14.5kHz", "14.3kHz", "14kHz", "13.7kHz", "13.5kHz", "13.2kHz", "12.9kHz", "12.7kHz", "12.5kHz", "12.2kHz", "12kHz", "11.8kHz", "11.5kHz", "11.3kHz", "11.1kHz", "10.9kHz", "10.7kHz", "10.5kHz", "10.3kHz", "10.1kHz", "9.89kHz", "9.7kHz", "9.51kHz", "9.33kHz", "9.15kHz", "8.98kHz", "8.81kHz", "8.64kHz", "8.48kHz", "8.31kHz", "8.16kHz", "8kHz", "7.85kHz", "7.7kHz", "7.55kHz", "7.41kHz", "7.27kHz", "7.13kHz", "6.99kHz", "6.86kHz", "6.73kHz", "6.6kHz", "6.47kHz", "6.35kHz", "6.23kHz", "6.11kHz"})
        Me.EchoLpf.Location = New Point(285, 18)
        Me.EchoLpf.Name = "EchoLpf"
        Me.EchoLpf.Size = New Size(72, 21)
        Me.EchoLpf.Tag = 1
        Me.EchoLpf.TabIndex = 1
        Me.EchoLpf.SelectedIndex = 0
        'EchoHpf
        Me.EchoHpf.Items.AddRange(New Object() {"1.02kHz", "1kHz", "981Hz", "962Hz", "944Hz", "926Hz", "908Hz", "891Hz", "874Hz", "857Hz", "841Hz", "825Hz", "809Hz", "794Hz", "779Hz", "764Hz", "749Hz", "735Hz", "721Hz", "707Hz", "694Hz", "680Hz", "667Hz", "655Hz", "642Hz", "630Hz", "618Hz", "606Hz", "595Hz", "583Hz", "572Hz", "561Hz", "551Hz", "540Hz", "530Hz", "520Hz", "510Hz", "500Hz", "490Hz", "481Hz", "472Hz", "463Hz", "454Hz", "445Hz", "437Hz", "429Hz", "420Hz", "412Hz", "405Hz", "397Hz", "389Hz", "382Hz", "375Hz", "367Hz", "360Hz", "354Hz", "347Hz", "340Hz", "334Hz", "327Hz", "321Hz", "315Hz", "309Hz", "303Hz", "297Hz", "292Hz", "286Hz", "281Hz", "275Hz", "270Hz", "265Hz", "260Hz", "255Hz", "250Hz", "245Hz", "241Hz", "236Hz", "231Hz", "227Hz", "223Hz", "218Hz", "214Hz", "210Hz", "206Hz", "202Hz", "198Hz", "195Hz", "191Hz", "187Hz", "184Hz", "180Hz", "177Hz", "173Hz", "170Hz", "167Hz", "164Hz", "161Hz", "157Hz", "154Hz", "152Hz", "149Hz", "146Hz", "143Hz", "140Hz", "138Hz", "135Hz", "132Hz", "130Hz", "127Hz", "125Hz", "123Hz", "120Hz", "118Hz", "116Hz", "114Hz", "111Hz", "109Hz", "107Hz", "105Hz", "103Hz", "101Hz", "99Hz", "97Hz", "95Hz", "94Hz", "91.9Hz", "90.1Hz", "88.4Hz", "86.7Hz", "85Hz", "83.4Hz", "81.8Hz", "80.3Hz", "78.7Hz", "77.2Hz", "75.8Hz", "74.3Hz", "72.9Hz", "71.5Hz", "70.2Hz", "68.8Hz", "67.5Hz", "66.2Hz", "65Hz", "63.7Hz", "62.5Hz", "61.3Hz", "60.1Hz", "59Hz", "57.9Hz", "56.8Hz", "55.7Hz", "54.6Hz", "53.6Hz", "52.6Hz", "51.6Hz", "50.6Hz", "49.6Hz", "48.7Hz", "47.7Hz", "46.8Hz", "45.9Hz", "45.1Hz", "44.2Hz", "43.4Hz", "42.5Hz", "41.7Hz", "40.9Hz", "40.1Hz", "39.4Hz", "38.6Hz", "37.9Hz", "37.2Hz", "36.5Hz", "35.8Hz", "35.1Hz", "34.4Hz", "33.8Hz", "33.1Hz", "32.5Hz", "31.9Hz", "31.3Hz", "30.7Hz", "30.1Hz", "29.5Hz", "28.9Hz", "28.4Hz", "27.8Hz", "27.3Hz", "26.8Hz", "26.3Hz", "25.8Hz", "25.3Hz", "24.8Hz", "24.3Hz", "23.9Hz", "23.4Hz", "23Hz", "22.5Hz", "22.1Hz", "21.7Hz", "21.3Hz", "20.9Hz", "20.5Hz", "20.1Hz", "19.7Hz"})
        Me.EchoHpf.Location = New Point(6, 47)
        Me.EchoHpf.Name = "EchoHpf"
        Me.EchoHpf.Size = New Size(72, 21)
        Me.EchoHpf.Tag = 0
        Me.EchoHpf.TabIndex = 2
        Me.EchoHpf.SelectedIndex = 205
        'EchoVolTrabar
        Me.EchoVolTrabar.Location = New Point(84, 47)
        Me.EchoVolTrabar.Maximum = 100
        Me.EchoVolTrabar.AutoSize = False
        Me.EchoVolTrabar.Name = "EchoVolTrabar"
        Me.EchoVolTrabar.Size = New Size(150, 30)
        Me.EchoVolTrabar.TabIndex = 3
        'EchoVolLable
        Me.EchoVolLable.Location = New Point(240, 47)
        Me.EchoVolLable.Name = "EchoVolLable"
        Me.EchoVolLable.Size = New Size(48, 21)
        Me.EchoVolLable.TabIndex = 4
        Me.EchoVolLable.Text = "0"
        'EchoDirectVolLable
        Me.EchoDirectVolLable.Location = New Point(294, 47)
        Me.EchoDirectVolLable.Name = "EchoDirectVolLable"
        Me.EchoDirectVolLable.Size = New Size(48, 21)
        Me.EchoDirectVolLable.TabIndex = 5
        Me.EchoDirectVolLable.Text = "0"
        'EchoDirectVolTrabar
        Me.EchoDirectVolTrabar.Location = New Point(6, 83)
        Me.EchoDirectVolTrabar.Maximum = 100
        Me.EchoDirectVolTrabar.AutoSize = False
        Me.EchoDirectVolTrabar.Name = "EchoDirectVolTrabar"
        Me.EchoDirectVolTrabar.Size = New Size(150, 30)
        Me.EchoDirectVolTrabar.TabIndex = 6
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(162, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Direct(F5)"
        'EchoDirectVolPhase
        Me.EchoDirectVolPhase.Location = New Point(246, 83)
        Me.EchoDirectVolPhase.Name = "EchoDirectVolPhase"
        Me.EchoDirectVolPhase.Size = New Size(28, 23)
        Me.EchoDirectVolPhase.TabIndex = 7
        Me.EchoDirectVolPhase.Text = "+"
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.EchoPhaseR)
        Me.GroupBox5.Controls.Add(Me.EchoLRLock)
        Me.GroupBox5.Controls.Add(Me.EchoPhaseL)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.EchoPreDelayR)
        Me.GroupBox5.Controls.Add(Me.EchoPreDelayL)
        Me.GroupBox5.Controls.Add(Me.EchoDelayR)
        Me.GroupBox5.Controls.Add(Me.EchoDelayL)
        Me.GroupBox5.Controls.Add(Me.EchoRepeatR)
        Me.GroupBox5.Controls.Add(Me.EchoRepeatL)
        Me.GroupBox5.Controls.Add(Me.EchoPic)
        Me.GroupBox5.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox5.Location = New Point(621, 399)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New Size(452, 188)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.Text = "Echo L/R"
        'ShapeContainer1
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.EchoLockLine, Me.EchoLockRect})
        Me.ShapeContainer1.Location = New Point(3, 16)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Size = New Size(446, 166)
        'EchoLockLine
        Me.EchoLockLine.Name = "EchoLockLine"
        Me.EchoLockLine.X1 = 42
        Me.EchoLockLine.Y1 = 81
        Me.EchoLockLine.X2 = 401
        Me.EchoLockLine.Y2 = 33
        Me.EchoLockLine.Visible = False
        'EchoLockRect
        Me.EchoLockRect.Location = New Point(4, 31)
        Me.EchoLockRect.Name = "EchoLockRect"
        Me.EchoLockRect.Size = New Size(437, 54)
        Me.EchoLockRect.Visible = False
        'EchoPhaseR
        Me.EchoPhaseR.Location = New Point(6, 18)
        Me.EchoPhaseR.Name = "EchoPhaseR"
        Me.EchoPhaseR.Size = New Size(96, 25)
        Me.EchoPhaseR.TabIndex = 0
        Me.EchoPhaseR.Text = "EchoPhaseR"
        'EchoLRLock
        Me.EchoLRLock.Location = New Point(108, 18)
        Me.EchoLRLock.Name = "EchoLRLock"
        Me.EchoLRLock.Size = New Size(96, 25)
        Me.EchoLRLock.Tag = 0
        Me.EchoLRLock.TabIndex = 1
        Me.EchoLRLock.Text = "LR Lock"
        'EchoPhaseL
        Me.EchoPhaseL.Location = New Point(210, 18)
        Me.EchoPhaseL.Name = "EchoPhaseL"
        Me.EchoPhaseL.Size = New Size(96, 25)
        Me.EchoPhaseL.TabIndex = 2
        Me.EchoPhaseL.Text = "EchoPhaseL"
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Location = New Point(312, 18)
        Me.Label28.Name = "Label28"
        Me.Label28.Text = "Predelay"
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New Point(382, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Text = "Delay"
        'Label45
        Me.Label45.AutoSize = True
        Me.Label45.Location = New Point(6, 49)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "EchoR"
        'Label37
        Me.Label37.AutoSize = True
        Me.Label37.Location = New Point(55, 49)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "EchoL"
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Location = New Point(104, 49)
        Me.Label31.Name = "Label31"
        Me.Label31.Text = "Phase"
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Location = New Point(153, 49)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Repeat"
        'EchoPreDelayR
        Me.EchoPreDelayR.Items.AddRange(New Object() {"100ms", "99ms", "98ms", "97ms", "96ms", "95ms", "94ms", "93ms", "92ms", "91ms", "90ms", "89ms", "88ms", "87ms", "86ms", "85ms", "84ms", "83ms", "82ms", "81ms", "80ms", "79ms", "78ms", "77ms", "76ms", "75ms", "74ms", "73ms", "72ms", "71ms", "70ms", "69ms", "68ms", "67ms", "66ms", "65ms", "64ms", "63ms", "62ms", "61ms", "60ms", "59ms", "58ms", "57ms", "56ms", "55ms", "54ms", "53ms", "52ms", "51ms", "50ms", "49ms", "48ms", "47ms", "46ms", "45ms", "44ms", "43ms", "42ms", "41ms", "40ms", "39ms", "38ms", "37ms", "36ms", "35ms", "34ms", "33ms", "32ms", "31ms", "30ms", "29ms", "28ms", "27ms", "26ms", "25ms", "24ms", "23ms", "22ms", "21ms", "20ms", "19ms", "18ms", "17ms", "16ms", "15ms", "14ms", "13ms", "12ms", "11ms", "10ms", "9ms", "8ms", "7ms", "6ms", "5ms", "4ms", "3ms", "2ms", "1ms", "0ms"})
        Me.EchoPreDelayR.Location = New Point(209, 49)
        Me.EchoPreDelayR.Name = "EchoPreDelayR"
        Me.EchoPreDelayR.Size = New Size(72, 21)
        Me.EchoPreDelayR.TabIndex = 3
        Me.EchoPreDelayR.SelectedIndex = 100
        'EchoPreDelayL
        Me.EchoPreDelayL.Items.AddRange(New Object() {"100ms", "99ms", "98ms", "97ms", "96ms", "95ms", "94ms", "93ms", "92ms", "91ms", "90ms", "89ms", "88ms", "87ms", "86ms", "85ms", "84ms", "83ms", "82ms", "81ms", "80ms", "79ms", "78ms", "77ms", "76ms", "75ms", "74ms", "73ms", "72ms", "71ms", "70ms", "69ms", "68ms", "67ms", "66ms", "65ms", "64ms", "63ms", "62ms", "61ms", "60ms", "59ms", "58ms", "57ms", "56ms", "55ms", "54ms", "53ms", "52ms", "51ms", "50ms", "49ms", "48ms", "47ms", "46ms", "45ms", "44ms", "43ms", "42ms", "41ms", "40ms", "39ms", "38ms", "37ms", "36ms", "35ms", "34ms", "33ms", "32ms", "31ms", "30ms", "29ms", "28ms", "27ms", "26ms", "25ms", "24ms", "23ms", "22ms", "21ms", "20ms", "19ms", "18ms", "17ms", "16ms", "15ms", "14ms", "13ms", "12ms", "11ms", "10ms", "9ms", "8ms", "7ms", "6ms", "5ms", "4ms", "3ms", "2ms", "1ms", "0ms"})
        Me.EchoPreDelayL.Location = New Point(287, 49)
        Me.EchoPreDelayL.Name = "EchoPreDelayL"
        Me.EchoPreDelayL.Size = New Size(72, 21)
        Me.EchoPreDelayL.TabIndex = 4
        Me.EchoPreDelayL.SelectedIndex = 100
        'EchoDelayR
        Me.EchoDelayR.Items.AddRange(New Object() {"500ms", "499ms", "498ms", "497ms", "496ms", "495ms", "494ms", "493ms", "492ms", "491ms", "490ms", "489ms", "488ms", "487ms", "486ms", "485ms", "484ms", "483ms", "482ms", "481ms", "480ms", "479ms", "478ms", "477ms", "476ms", "475ms", "474ms", "473ms", "472ms", "471ms", "470ms", "469ms", "468ms", "467ms", "466ms", "465ms", "464ms", "463ms", "462ms", "461ms", "460ms", "459ms", "458ms", "457ms", "456ms", "455ms", "454ms", "453ms", "452ms", "451ms", "450ms", "449ms", "448ms", "447ms", "446ms", "445ms", "444ms", "443ms", "442ms", "441ms", "440ms", "439ms", "438ms", "437ms", "436ms", "435ms", "434ms", "433ms", "432ms", "431ms", "430ms", "429ms", "428ms", "427ms", "426ms", "425ms", "424ms", "423ms", "422ms", "421ms", "420ms", "419ms", "418ms", "417ms", "416ms", "415ms", "414ms", "413ms", "412ms", "411ms", "410ms", "409ms", "408ms", "407ms", "406ms", "405ms", "404ms", "403ms", "402ms", "401ms", "400ms", "399ms", "398ms", "397ms", "396ms", "395ms", "394ms", "393ms", "392ms", "391ms", "390ms", "389ms", "388ms", "387ms", "386ms", "385ms", "384ms", "383ms", "382ms", "381ms", "380ms", "379ms", "378ms", "377ms", "376ms", "375ms", "374ms", "373ms", "372ms", "371ms", "370ms", "369ms", "368ms", "367ms", "366ms", "365ms", "364ms", "363ms", "362ms", "361ms", "360ms", "359ms", "358ms", "357ms", "356ms", "355ms", "354ms", "353ms", "352ms", "351ms", "350ms", "349ms", "348ms", "347ms", "346ms", "345ms", "344ms", "343ms", "342ms", "341ms", "340ms", "339ms", "338ms", "337ms", "336ms", "335ms", "334ms", "333ms", "332ms", "331ms", "330ms", "329ms", "328ms", "327ms", "326ms", "325ms", "324ms", "323ms", "322ms", "321ms", "320ms", "319ms", "318ms", "317ms", "316ms", "315ms", "314ms", "313ms", "312ms", "311ms", "310ms", "309ms", "308ms", "307ms", "306ms", "305ms", "304ms", "303ms", "302ms", "301ms", "300ms", "299ms", "298ms", "297ms", "296ms", "295ms", "294ms", "293ms", "292ms", "291ms", "290ms", "289ms", "288ms", "287ms", "286ms", "285ms", "284ms", "283ms", "282ms", "281ms", "280ms", "279ms", "278ms", "277ms", "276ms", "275ms", "274ms", "273ms", "272ms", "271ms", "270ms", "269ms", "268ms", "267ms", "266ms", "265ms", "264ms", "263ms", "262ms", "261ms", "260ms", "259ms", "258ms", "257ms", "256ms", "255ms", "254ms", "253ms", "252ms", "251ms", "250ms", "249ms", "248ms", "247ms", "246ms", "245ms", "244ms", "243ms", "242ms", "241ms", "240ms", "239ms", "238ms", "237ms", "236ms", "235ms", "234ms", "233ms", "232ms", "231ms", "230ms", "229ms", "228ms", "227ms", "226ms", "225ms", "224ms", "223ms", "222ms", "221ms", "220ms", "219ms", "218ms", "217ms", "216ms", "215ms", "214ms", "213ms", "212ms", "211ms", "210ms", "209ms", "208ms", "207ms", "206ms", "205ms", "204ms", "203ms", "202ms", "201ms", "200ms", "199ms", "198ms", "197ms", "196ms", "195ms", "194ms", "193ms", "192ms", "191ms", "190ms", "189ms", "188ms", "187ms", "186ms", "185ms", "184ms", "183ms", "182ms", "181ms", "180ms", "179ms", "178ms", "177ms", "176ms", "175ms", "174ms", "173ms", "172ms", "171ms", "170ms", "169ms", "168ms", "167ms", "166ms", "165ms", "164ms", "163ms", "162ms", "161ms", "160ms", "159ms", "158ms", "157ms", "156ms", "155ms", "154ms", "153ms", "152ms", "151ms", "150ms", "149ms", "148ms", "147ms", "146ms", "145ms", "144ms", "143ms", "142ms", "141ms", "140ms", "139ms", "138ms", "137ms", "136ms", "135ms", "134ms", "133ms", "132ms", "131ms", "130ms", "129ms", "128ms", "127ms", "126ms", "125ms", "124ms", "123ms", "122ms", "121ms", "120ms", "119ms", "118ms", "117ms", "116ms", "115ms", "114ms", "113ms", "112ms", "111ms", "110ms", "109ms", "108ms", "107ms", "106ms", "105ms", "104ms", "103ms", "102ms", "101ms", "100ms", "99ms", "98ms", "97ms", "96ms", "95ms", "94ms", "93ms", "92ms", "91ms", "90ms", "89ms", "88ms", "87ms", "86ms", "85ms", "84ms", "83ms", "82ms", "81ms", "80ms", "79ms", "78ms", "77ms", "76ms", "75ms", "74ms", "73ms", "72ms", "71ms", "70ms", "69ms", "68ms", "67ms", "66ms", "65ms", "64ms", "63ms", "62ms", "61ms", "60ms", "59ms", "58ms", "57ms", "56ms", "55ms", "54ms", "53ms", "52ms", "51ms", "50ms", "49ms", "48ms", "47ms", "46ms", "45ms", "44ms", "43ms", "42ms", "41ms", "40ms", "39ms", "38ms", "37ms", "36ms", "35ms", "34ms", "33ms", "32ms", "31ms", "30ms", "29ms", "28ms", "27ms", "26ms", "25ms", "24ms", "23ms", "22ms", "21ms", "20ms", "19ms", "18ms", "17ms", "16ms", "15ms", "14ms", "13ms", "12ms", "11ms", "10ms", "9ms", "8ms", "7ms", "6ms", "5ms", "4ms", "3ms", "2ms", "1ms", "0ms"})
        Me.EchoDelayR.Location = New Point(365, 49)
        Me.EchoDelayR.Name = "EchoDelayR"
        Me.EchoDelayR.Size = New Size(72, 21)
        Me.EchoDelayR.TabIndex = 5
        Me.EchoDelayR.SelectedIndex = 400
        'EchoDelayL
        Me.EchoDelayL.Items.AddRange(New Object() {"500ms", "499ms", "498ms", "497ms", "496ms", "495ms", "494ms", "493ms", "492ms", "491ms", "490ms", "489ms", "488ms", "487ms", "486ms", "485ms", "484ms", "483ms", "482ms", "481ms", "480ms", "479ms", "478ms", "477ms", "476ms", "475ms", "474ms", "473ms", "472ms", "471ms", "470ms", "469ms", "468ms", "467ms", "466ms", "465ms", "464ms", "463ms", "462ms", "461ms", "460ms", "459ms", "458ms", "457ms", "456ms", "455ms", "454ms", "453ms", "452ms", "451ms", "450ms", "449ms", "448ms", "447ms", "446ms", "445ms", "444ms", "443ms", "442ms", "441ms", "440ms", "439ms", "438ms", "437ms", "436ms", "435ms", "434ms", "433ms", "432ms", "431ms", "430ms", "429ms", "428ms", "427ms", "426ms", "425ms", "424ms", "423ms", "422ms", "421ms", "420ms", "419ms", "418ms", "417ms", "416ms", "415ms", "414ms", "413ms", "412ms", "411ms", "410ms", "409ms", "408ms", "407ms", "406ms", "405ms", "404ms", "403ms", "402ms", "401ms", "400ms", "399ms", "398ms", "397ms", "396ms", "395ms", "394ms", "393ms", "392ms", "391ms", "390ms", "389ms", "388ms", "387ms", "386ms", "385ms", "384ms", "383ms", "382ms", "381ms", "380ms", "379ms", "378ms", "377ms", "376ms", "375ms", "374ms", "373ms", "372ms", "371ms", "370ms", "369ms", "368ms", "367ms", "366ms", "365ms", "364ms", "363ms", "362ms", "361ms", "360ms", "359ms", "358ms", "357ms", "356ms", "355ms", "354ms", "353ms", "352ms", "351ms", "350ms", "349ms", "348ms", "347ms", "346ms", "345ms", "344ms", "343ms", "342ms", "341ms", "340ms", "339ms", "338ms", "337ms", "336ms", "335ms", "334ms", "333ms", "332ms", "331ms", "330ms", "329ms", "328ms", "327ms", "326ms", "325ms", "324ms", "323ms", "322ms", "321ms", "320ms", "319ms", "318ms", "317ms", "316ms", "315ms", "314ms", "313ms", "312ms", "311ms", "310ms", "309ms", "308ms", "307ms", "306ms", "305ms", "304ms", "303ms", "302ms", "301ms", "300ms", "299ms", "298ms", "297ms", "296ms", "295ms", "294ms", "293ms", "292ms", "291ms", "290ms", "289ms", "288ms", "287ms", "286ms", "285ms", "284ms", "283ms", "282ms", "281ms", "280ms", "279ms", "278ms", "277ms", "276ms", "275ms", "274ms", "273ms", "272ms", "271ms", "270ms", "269ms", "268ms", "267ms", "266ms", "265ms", "264ms", "263ms", "262ms", "261ms", "260ms", "259ms", "258ms", "257ms", "256ms", "255ms", "254ms", "253ms", "252ms", "251ms", "250ms", "249ms", "248ms", "247ms", "246ms", "245ms", "244ms", "243ms", "242ms", "241ms", "240ms", "239ms", "238ms", "237ms", "236ms", "235ms", "234ms", "233ms", "232ms", "231ms", "230ms", "229ms", "228ms", "227ms", "226ms", "225ms", "224ms", "223ms", "222ms", "221ms", "220ms", "219ms", "218ms", "217ms", "216ms", "215ms", "214ms", "213ms", "212ms", "211ms", "210ms", "209ms", "208ms", "207ms", "206ms", "205ms", "204ms", "203ms", "202ms", "201ms", "200ms", "199ms", "198ms", "197ms", "196ms", "195ms", "194ms", "193ms", "192ms", "191ms", "190ms", "189ms", "188ms", "187ms", "186ms", "185ms", "184ms", "183ms", "182ms", "181ms", "180ms", "179ms", "178ms", "177ms", "176ms", "175ms", "174ms", "173ms", "172ms", "171ms", "170ms", "169ms", "168ms", "167ms", "166ms", "165ms", "164ms", "163ms", "162ms", "161ms", "160ms", "159ms", "158ms", "157ms", "156ms", "155ms", "154ms", "153ms", "152ms", "151ms", "150ms", "149ms", "148ms", "147ms", "146ms", "145ms", "144ms", "143ms", "142ms", "141ms", "140ms", "139ms", "138ms", "137ms", "136ms", "135ms", "134ms", "133ms", "132ms", "131ms", "130ms", "129ms", "128ms", "127ms", "126ms", "125ms", "124ms", "123ms", "122ms", "121ms", "120ms", "119ms", "118ms", "117ms", "116ms", "115ms", "114ms", "113ms", "112ms", "111ms", "110ms", "109ms", "108ms", "107ms", "106ms", "105ms", "104ms", "103ms", "102ms", "101ms", "100ms", "99ms", "98ms", "97ms", "96ms", "95ms", "94ms", "93ms", "92ms", "91ms", "90ms", "89ms", "88ms", "87ms", "86ms", "85ms", "84ms", "83ms", "82ms", "81ms", "80ms", "79ms", "78ms", "77ms", "76ms", "75ms", "74ms", "73ms", "72ms", "71ms", "70ms", "69ms", "68ms", "67ms", "66ms", "65ms", "64ms", "63ms", "62ms", "61ms", "60ms", "59ms", "58ms", "57ms", "56ms", "55ms", "54ms", "53ms", "52ms", "51ms", "50ms", "49ms", "48ms", "47ms", "46ms", "45ms", "44ms", "43ms", "42ms", "41ms", "40ms", "39ms", "38ms", "37ms", "36ms", "35ms", "34ms", "33ms", "32ms", "31ms", "30ms", "29ms", "28ms", "27ms", "26ms", "25ms", "24ms", "23ms", "22ms", "21ms", "20ms", "19ms", "18ms", "17ms", "16ms", "15ms", "14ms", "13ms", "12ms", "11ms", "10ms", "9ms", "8ms", "7ms", "6ms", "5ms", "4ms", "3ms", "2ms", "1ms", "0ms"})
        Me.EchoDelayL.Location = New Point(6, 76)
        Me.EchoDelayL.Name = "EchoDelayL"
        Me.EchoDelayL.Size = New Size(72, 21)
        Me.EchoDelayL.TabIndex = 6
        Me.EchoDelayL.SelectedIndex = 400
        'EchoRepeatR
        Me.EchoRepeatR.Items.AddRange(New Object() {"100%", "99%", "98%", "97%", "96%", "95%", "94%", "93%", "92%", "91%", "90%", "89%", "88%", "87%", "86%", "85%", "84%", "83%", "82%", "81%", "80%", "79%", "78%", "77%", "76%", "75%", "74%", "73%", "72%", "71%", "70%", "69%", "68%", "67%", "66%", "65%", "64%", "63%", "62%", "61%", "60%", "59%", "58%", "57%", "56%", "55%", "54%", "53%", "52%", "51%", "50%", "49%", "48%", "47%", "46%", "45%", "44%", "43%", "42%", "41%", "40%", "39%", "38%", "37%", "36%", "35%", "34%", "33%", "32%", "31%", "30%", "29%", "28%", "27%", "26%", "25%", "24%", "23%", "22%", "21%", "20%", "19%", "18%", "17%", "16%", "15%", "14%", "13%", "12%", "11%", "10%", "9%", "8%", "7%", "6%", "5%", "4%", "3%", "2%", "1%", "0%"})
        Me.EchoRepeatR.Location = New Point(84, 76)
        Me.EchoRepeatR.Name = "EchoRepeatR"
        Me.EchoRepeatR.Size = New Size(72, 21)
        Me.EchoRepeatR.TabIndex = 7
        Me.EchoRepeatR.SelectedIndex = 50
        'EchoRepeatL
        Me.EchoRepeatL.Items.AddRange(New Object() {"100%", "99%", "98%", "97%", "96%", "95%", "94%", "93%", "92%", "91%", "90%", "89%", "88%", "87%", "86%", "85%", "84%", "83%", "82%", "81%", "80%", "79%", "78%", "77%", "76%", "75%", "74%", "73%", "72%", "71%", "70%", "69%", "68%", "67%", "66%", "65%", "64%", "63%", "62%", "61%", "60%", "59%", "58%", "57%", "56%", "55%", "54%", "53%", "52%", "51%", "50%", "49%", "48%", "47%", "46%", "45%", "44%", "43%", "42%", "41%", "40%", "39%", "38%", "37%", "36%", "35%", "34%", "33%", "32%", "31%", "30%", "29%", "28%", "27%", "26%", "25%", "24%", "23%", "22%", "21%", "20%", "19%", "18%", "17%", "16%", "15%", "14%", "13%", "12%", "11%", "10%", "9%", "8%", "7%", "6%", "5%", "4%", "3%", "2%", "1%", "0%"})
        Me.EchoRepeatL.Location = New Point(162, 76)
        Me.EchoRepeatL.Name = "EchoRepeatL"
        Me.EchoRepeatL.Size = New Size(72, 21)
        Me.EchoRepeatL.TabIndex = 8
        Me.EchoRepeatL.SelectedIndex = 50
        'EchoPic
        Me.EchoPic.BackColor = System.Drawing.Color.Black
        Me.EchoPic.Location = New Point(240, 76)
        Me.EchoPic.Name = "EchoPic"
        Me.EchoPic.Size = New Size(200, 100)
        Me.EchoPic.TabIndex = 9
        'GroupBox4
        Me.GroupBox4.Controls.Add(Me.EffectBypassEQ3)
        Me.GroupBox4.Controls.Add(Me.EffectBypassEQ2)
        Me.GroupBox4.Controls.Add(Me.EffectBypassEQ1)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.EffectEQ)
        Me.GroupBox4.Controls.Add(Me.EffectFreqEQ1)
        Me.GroupBox4.Controls.Add(Me.EffectFreqEQ2)
        Me.GroupBox4.Controls.Add(Me.EffectTypeEQ1)
        Me.GroupBox4.Controls.Add(Me.EffectGainEQ1)
        Me.GroupBox4.Controls.Add(Me.EffectFreqEQ3)
        Me.GroupBox4.Controls.Add(Me.EffectQEQ1)
        Me.GroupBox4.Controls.Add(Me.EffectQEQ3)
        Me.GroupBox4.Controls.Add(Me.EffectTypeEQ3)
        Me.GroupBox4.Controls.Add(Me.EffectTypeEQ2)
        Me.GroupBox4.Controls.Add(Me.Label42)
        Me.GroupBox4.Controls.Add(Me.Label43)
        Me.GroupBox4.Controls.Add(Me.Label44)
        Me.GroupBox4.Controls.Add(Me.Label134)
        Me.GroupBox4.Controls.Add(Me.EffectQEQ2)
        Me.GroupBox4.Controls.Add(Me.Label187)
        Me.GroupBox4.Controls.Add(Me.EffectGainEQ3)
        Me.GroupBox4.Controls.Add(Me.EffectGainEQ2)
        Me.GroupBox4.Location = New Point(381, 399)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New Size(234, 188)
        Me.GroupBox4.TabIndex = 4
        'EffectBypassEQ3
        Me.EffectBypassEQ3.Location = New Point(164, 143)
        Me.EffectBypassEQ3.Name = "EffectBypassEQ3"
        Me.EffectBypassEQ3.Size = New Size(54, 20)
        Me.EffectBypassEQ3.Text = "直通"
        'EffectBypassEQ2
        Me.EffectBypassEQ2.Location = New Point(106, 143)
        Me.EffectBypassEQ2.Name = "EffectBypassEQ2"
        Me.EffectBypassEQ2.Size = New Size(54, 20)
        Me.EffectBypassEQ2.Text = "直通"
        'EffectBypassEQ1
        Me.EffectBypassEQ1.Location = New Point(48, 143)
        Me.EffectBypassEQ1.Name = "EffectBypassEQ1"
        Me.EffectBypassEQ1.Size = New Size(54, 20)
        Me.EffectBypassEQ1.Text = "直通"
        'Label38
        Me.Label38.AutoSize = True
        Me.Label38.Location = New Point(68, 18)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "1"
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Location = New Point(126, 18)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "2"
        'Label40
        Me.Label40.AutoSize = True
        Me.Label40.Location = New Point(184, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "3"
        'EffectEQ
        Me.EffectEQ.AutoSize = True
        Me.EffectEQ.Location = New Point(6, 18)
        Me.EffectEQ.Name = "EffectEQ"
        Me.EffectEQ.Text = "EQ"
        'EffectFreqEQ1
        Me.EffectFreqEQ1.Location = New Point(48, 43)
        Me.EffectFreqEQ1.Name = "EffectFreqEQ1"
        Me.EffectFreqEQ1.Size = New Size(54, 20)
        'EffectFreqEQ2
        Me.EffectFreqEQ2.Location = New Point(106, 43)
        Me.EffectFreqEQ2.Name = "EffectFreqEQ2"
        Me.EffectFreqEQ2.Size = New Size(54, 20)
        'EffectTypeEQ1
        Me.EffectTypeEQ1.Location = New Point(48, 118)
        Me.EffectTypeEQ1.Name = "EffectTypeEQ1"
        Me.EffectTypeEQ1.Size = New Size(54, 20)
        'EffectGainEQ1
        Me.EffectGainEQ1.Location = New Point(48, 68)
        Me.EffectGainEQ1.Name = "EffectGainEQ1"
        Me.EffectGainEQ1.Size = New Size(54, 20)
        'EffectFreqEQ3
        Me.EffectFreqEQ3.Location = New Point(164, 43)
        Me.EffectFreqEQ3.Name = "EffectFreqEQ3"
        Me.EffectFreqEQ3.Size = New Size(54, 20)
        'EffectQEQ1
        Me.EffectQEQ1.Location = New Point(48, 93)
        Me.EffectQEQ1.Name = "EffectQEQ1"
        Me.EffectQEQ1.Size = New Size(54, 20)
        'EffectQEQ3
        Me.EffectQEQ3.Location = New Point(164, 93)
        Me.EffectQEQ3.Name = "EffectQEQ3"
        Me.EffectQEQ3.Size = New Size(54, 20)
        'EffectTypeEQ3
        Me.EffectTypeEQ3.Location = New Point(164, 118)
        Me.EffectTypeEQ3.Name = "EffectTypeEQ3"
        Me.EffectTypeEQ3.Size = New Size(54, 20)
        'EffectTypeEQ2
        Me.EffectTypeEQ2.Location = New Point(106, 118)
        Me.EffectTypeEQ2.Name = "EffectTypeEQ2"
        Me.EffectTypeEQ2.Size = New Size(54, 20)
        'Label42
        Me.Label42.AutoSize = True
        Me.Label42.Location = New Point(6, 118)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "Type"
        'Label43
        Me.Label43.AutoSize = True
        Me.Label43.Location = New Point(6, 93)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "Q"
        'Label44
        Me.Label44.AutoSize = True
        Me.Label44.Location = New Point(6, 68)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Gain"
        'Label134
        Me.Label134.AutoSize = True
        Me.Label134.Location = New Point(6, 43)
        Me.Label134.Name = "Label134"
        Me.Label134.Text = "Freq"
        'EffectQEQ2
        Me.EffectQEQ2.Location = New Point(106, 93)
        Me.EffectQEQ2.Name = "EffectQEQ2"
        Me.EffectQEQ2.Size = New Size(54, 20)
        'Label187
        Me.Label187.AutoSize = True
        Me.Label187.Location = New Point(454, 168)
        Me.Label187.Name = "Label187"
        'EffectGainEQ3
        Me.EffectGainEQ3.Location = New Point(164, 68)
        Me.EffectGainEQ3.Name = "EffectGainEQ3"
        Me.EffectGainEQ3.Size = New Size(54, 20)
        'EffectGainEQ2
        Me.EffectGainEQ2.Location = New Point(106, 68)
        Me.EffectGainEQ2.Name = "EffectGainEQ2"
        Me.EffectGainEQ2.Size = New Size(54, 20)
        'EffectPic
        Me.EffectPic.BackColor = System.Drawing.Color.Black
        Me.EffectPic.Location = New Point(6, 18)
        Me.EffectPic.Name = "EffectPic"
        Me.EffectPic.Size = New Size(890, 375)
        Me.EffectPic.TabIndex = 5
        'Rev
        Me.Rev.Controls.Add(Me.RevGrp)
        Me.Rev.Name = "Rev"
        Me.Rev.Size = New Size(1380, 655)
        Me.Rev.TabIndex = 5
        Me.Rev.Text = "Rev"
        Me.Rev.UseVisualStyleBackColor = True
        'RevGrp
        Me.RevGrp.Controls.Add(Me.GroupBox27)
        Me.RevGrp.Controls.Add(Me.GroupBox29)
        Me.RevGrp.Controls.Add(Me.RevPic)
        Me.RevGrp.Controls.Add(Me.RevEQBypass)
        Me.RevGrp.Controls.Add(Me.RevEQReset)
        Me.RevGrp.Location = New Point(3, 3)
        Me.RevGrp.Name = "RevGrp"
        Me.RevGrp.Size = New Size(1374, 649)
        Me.RevGrp.TabIndex = 0
        'GroupBox27
        Me.GroupBox27.Controls.Add(Me.Label247)
        Me.GroupBox27.Controls.Add(Me.Label248)
        Me.GroupBox27.Controls.Add(Me.Label249)
        Me.GroupBox27.Controls.Add(Me.Label251)
        Me.GroupBox27.Controls.Add(Me.Label253)
        Me.GroupBox27.Controls.Add(Me.Label254)
        Me.GroupBox27.Controls.Add(Me.Label252)
        Me.GroupBox27.Controls.Add(Me.RevDirectVolLable)
        Me.GroupBox27.Controls.Add(Me.RevVolLable)
        Me.GroupBox27.Controls.Add(Me.RevDirectVolPhase)
        Me.GroupBox27.Controls.Add(Me.RevVolPhase)
        Me.GroupBox27.Controls.Add(Me.RevTime)
        Me.GroupBox27.Controls.Add(Me.RevPreDelay)
        Me.GroupBox27.Controls.Add(Me.RevLpf)
        Me.GroupBox27.Controls.Add(Me.RevHpf)
        Me.GroupBox27.Controls.Add(Me.RevDirectVolTrabar)
        Me.GroupBox27.Controls.Add(Me.RevVolTrabar)
        Me.GroupBox27.Location = New Point(6, 399)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New Size(407, 148)
        Me.GroupBox27.TabIndex = 0
        Me.GroupBox27.Text = "Rev"
        'Label247
        Me.Label247.AutoSize = True
        Me.Label247.Location = New Point(6, 18)
        Me.Label247.Name = "Label247"
        Me.Label247.Text = "RevTime"
        'Label248
        Me.Label248.AutoSize = True
        Me.Label248.Location = New Point(69, 18)
        Me.Label248.Name = "Label248"
        Me.Label248.Text = "Direct(F5)"
        'Label249
        Me.Label249.AutoSize = True
        Me.Label249.Location = New Point(153, 18)
        Me.Label249.Name = "Label249"
        Me.Label249.Text = "Vol(F4)"
        'Label251
        Me.Label251.AutoSize = True
        Me.Label251.Location = New Point(216, 18)
        Me.Label251.Name = "Label251"
        Me.Label251.Text = "Predelay"
        'Label253
        Me.Label253.AutoSize = True
        Me.Label253.Location = New Point(286, 18)
        Me.Label253.Name = "Label253"
        Me.Label253.Text = "Rev HPF"
        'Label254
        Me.Label254.AutoSize = True
        Me.Label254.Location = New Point(349, 18)
        Me.Label254.Name = "Label254"
        Me.Label254.Text = "Rev"
        'Label252
        Me.Label252.AutoSize = True
        Me.Label252.Location = New Point(6, 41)
        Me.Label252.Name = "Label252"
        Me.Label252.Text = "Rev LPF"
        'RevDirectVolLable
        Me.RevDirectVolLable.Location = New Point(69, 41)
        Me.RevDirectVolLable.Name = "RevDirectVolLable"
        Me.RevDirectVolLable.Size = New Size(48, 21)
        Me.RevDirectVolLable.TabIndex = 0
        Me.RevDirectVolLable.Text = "0"
        'RevVolLable
        Me.RevVolLable.Location = New Point(123, 41)
        Me.RevVolLable.Name = "RevVolLable"
        Me.RevVolLable.Size = New Size(48, 21)
        Me.RevVolLable.TabIndex = 1
        Me.RevVolLable.Text = "0"
        'RevDirectVolPhase
        Me.RevDirectVolPhase.Location = New Point(177, 41)
        Me.RevDirectVolPhase.Name = "RevDirectVolPhase"
        Me.RevDirectVolPhase.Size = New Size(28, 23)
        Me.RevDirectVolPhase.TabIndex = 2
        Me.RevDirectVolPhase.Text = "+"
        'RevVolPhase
        Me.RevVolPhase.Location = New Point(211, 41)
        Me.RevVolPhase.Name = "RevVolPhase"
        Me.RevVolPhase.Size = New Size(28, 23)
        Me.RevVolPhase.TabIndex = 3
        Me.RevVolPhase.Text = "+"
        'RevTime
        Me.RevTime.Items.AddRange(New Object() {"10.0s", "9.9s", "9.8s", "9.7s", "9.6s", "9.5s", "9.4s", "9.3s", "9.2s", "9.1s", "9.0s", "8.9s", "8.8s", "8.7s", "8.6s", "8.5s", "8.4s", "8.3s", "8.2s", "8.1s", "8.0s", "7.9s", "7.8s", "7.7s", "7.6s", "7.5s", "7.4s", "7.3s", "7.2s", "7.1s", "7.0s", "6.9s", "6.8s", "6.7s", "6.6s", "6.5s", "6.4s", "6.3s", "6.2s", "6.1s", "6.0s", "5.9s", "5.8s", "5.7s", "5.6s", "5.5s", "5.4s", "5.3s", "5.2s", "5.1s", "5.0s", "4.9s", "4.8s", "4.7s", "4.6s", "4.5s", "4.4s", "4.3s", "4.2s", "4.1s", "4.0s", "3.9s", "3.8s", "3.7s", "3.6s", "3.5s", "3.4s", "3.3s", "3.2s", "3.1s", "3.0s", "2.9s", "2.8s", "2.7s", "2.6s", "2.5s", "2.4s", "2.3s", "2.2s", "2.1s", "2.0s", "1.9s", "1.8s", "1.7s", "1.6s", "1.5s", "1.4s", "1.3s", "1.2s", "1.1s", "1.0s", "0.9s", "0.8s", "0.7s", "0.6s", "0.5s", "0.4s", "0.3s", "0.2s", "0.1s"})
        Me.RevTime.Location = New Point(245, 41)
        Me.RevTime.Name = "RevTime"
        Me.RevTime.Size = New Size(72, 21)
        Me.RevTime.TabIndex = 4
        Me.RevTime.SelectedIndex = 80
        'RevPreDelay
        Me.RevPreDelay.Items.AddRange(New Object() {"100ms", "99ms", "98ms", "97ms", "96ms", "95ms", "94ms", "93ms", "92ms", "91ms", "90ms", "89ms", "88ms", "87ms", "86ms", "85ms", "84ms", "83ms", "82ms", "81ms", "80ms", "79ms", "78ms", "77ms", "76ms", "75ms", "74ms", "73ms", "72ms", "71ms", "70ms", "69ms", "68ms", "67ms", "66ms", "65ms", "64ms", "63ms", "62ms", "61ms", "60ms", "59ms", "58ms", "57ms", "56ms", "55ms", "54ms", "53ms", "52ms", "51ms", "50ms", "49ms", "48ms", "47ms", "46ms", "45ms", "44ms", "43ms", "42ms", "41ms", "40ms", "39ms", "38ms", "37ms", "36ms", "35ms", "34ms", "33ms", "32ms", "31ms", "30ms", "29ms", "28ms", "27ms", "26ms", "25ms", "24ms", "23ms", "22ms", "21ms", "20ms", "19ms", "18ms", "17ms", "16ms", "15ms", "14ms", "13ms", "12ms", "11ms", "10ms", "9ms", "8ms", "7ms", "6ms", "5ms", "4ms", "3ms", "2ms", "1ms", "0ms"})
        Me.RevPreDelay.Location = New Point(323, 41)
        Me.RevPreDelay.Name = "RevPreDelay"
        Me.RevPreDelay.Size = New Size(72, 21)
        Me.RevPreDelay.TabIndex = 5
        Me.RevPreDelay.SelectedIndex = 100
        'RevLpf
        Me.RevLpf.Items.AddRange(New Object() {"20.6kHz", "20.2kHz", "19.8kHz", "19.4kHz", "19kHz", "18.7kHz", "18.3kHz", "18kHz", "17.6kHz", "17.3kHz", "17kHz", "16.6kHz", "16.3kHz", "16kHz", "15.7kHz", "15.4kHz", "15.1kHz", "14.8kHz", "14.5kHz", "14.3kHz", "14kHz", "13.7kHz", "13.5kHz", "13.2kHz", "12.9kHz", "12.7kHz", "12.5kHz", "12.2kHz", "12kHz", "11.8kHz", "11.5kHz", "11.3kHz", "11.1kHz", "10.9kHz", "10.7kHz", "10.5kHz", "10.3kHz", "10.1kHz", "9.89kHz", "9.7kHz", "9.51kHz", "9.33kHz", "9.15kHz", "8.98kHz", "8.81kHz", "8.64kHz", "8.48kHz", "8.31kHz", "8.16kHz", "8kHz", "7.85kHz", "7.7kHz", "7.55kHz", "7.41kHz", "7.27kHz", "7.13kHz", "6.99kHz", "6.86kHz", "6.73kHz", "6.6kHz", "6.47kHz", "6.35kHz", "6.23kHz", "6.11kHz"})
        Me.RevLpf.Location = New Point(6, 70)
        Me.RevLpf.Name = "RevLpf"
        Me.RevLpf.Size = New Size(72, 21)
        Me.RevLpf.Tag = 1
        Me.RevLpf.TabIndex = 6
        Me.RevLpf.SelectedIndex = 0
        'RevHpf
        Me.RevHpf.Items.AddRange(New Object() {"1.02kHz", "1kHz", "981Hz", "962Hz", "944Hz", "926Hz", "908Hz", "891Hz", "874Hz", "857Hz", "841Hz", "825Hz", "809Hz", "794Hz", "779Hz", "764Hz", "749Hz", "735Hz", "721Hz", "707Hz", "694Hz", "680Hz", "667Hz", "655Hz", "642Hz", "630Hz", "618Hz", "606Hz", "595Hz", "583Hz", "572Hz", "561Hz", "551Hz", "540Hz", "530Hz", "520Hz", "510Hz", "500Hz", "490Hz", "481Hz", "472Hz", "463Hz", "454Hz", "445Hz", "437Hz", "429Hz", "420Hz", "412Hz", "405Hz", "397Hz", "389Hz", "382Hz", "375Hz", "367Hz", "360Hz", "354Hz", "347Hz", "340Hz", "334Hz", "327Hz", "321Hz", "315Hz", "309Hz", "303Hz", "297Hz", "292Hz", "286Hz", "281Hz", "275Hz", "270Hz", "265Hz", "260Hz", "255Hz", "250Hz", "245Hz", "241Hz", "236Hz", "231Hz", "227Hz", "223Hz", "218Hz", "214Hz", "210Hz", "206Hz", "202Hz", "198Hz", "195Hz", "191Hz", "187Hz", "184Hz", "180Hz", "177Hz", "173Hz", "170Hz", "167Hz", "164Hz", "161Hz", "157Hz", "154Hz", "152Hz", "149Hz", "146Hz", "143Hz", "140Hz", "138Hz", "135Hz", "132Hz", "130Hz", "127Hz", "125Hz", "123Hz", "120Hz", "118Hz", "116Hz", "114Hz", "111Hz", "109Hz", "107Hz", "105Hz", "103Hz", "101Hz", "99Hz", "97Hz", "95Hz", "94Hz", "91.9Hz", "90.1Hz", "88.4Hz", "86.7Hz", "85Hz", "83.4Hz", "81.8Hz", "80.3Hz", "78.7Hz", "77.2Hz", "75.8Hz", "74.3Hz", "72.9Hz", "71.5Hz", "70.2Hz", "68.8Hz", "67.5Hz", "66.2Hz", "65Hz", "63.7Hz", "62.5Hz", "61.3Hz", "60.1Hz", "59Hz", "57.9Hz", "56.8Hz", "55.7Hz", "54.6Hz", "53.6Hz", "52.6Hz", "51.6Hz", "50.6Hz", "49.6Hz", "48.7Hz", "47.7Hz", "46.8Hz", "45.9Hz", "45.1Hz", "44.2Hz", "43.4Hz", "42.5Hz", "41.7Hz", "40.9Hz", "40.1Hz", "39.4Hz", "38.6Hz", "37.9Hz", "37.2Hz", "36.5Hz", "35.8Hz", "35.1Hz", "34.4Hz", "33.8Hz", "33.1Hz", "32.5Hz", "31.9Hz", "31.3Hz", "30.7Hz", "30.1Hz", "29.5Hz", "28.9Hz", "28.4Hz", "27.8Hz", "27.3Hz", "26.8Hz", "26.3Hz", "25.8Hz", "25.3Hz", "24.8Hz", "24.3Hz", "23.9Hz", "23.4Hz", "23Hz", "22.5Hz", "22.1Hz", "21.7Hz", "21.3Hz", "20.9Hz", "20.5Hz", "20.1Hz", "19.7Hz"})
        Me.RevHpf.Location = New Point(84, 70)
        Me.RevHpf.Name = "RevHpf"
        Me.RevHpf.Size = New Size(72, 21)
        Me.RevHpf.Tag = 0
        Me.RevHpf.TabIndex = 7
        Me.RevHpf.SelectedIndex = 205
        'RevDirectVolTrabar
        Me.RevDirectVolTrabar.Location = New Point(162, 70)
        Me.RevDirectVolTrabar.Maximum = 100
        Me.RevDirectVolTrabar.AutoSize = False
        Me.RevDirectVolTrabar.Name = "RevDirectVolTrabar"
        Me.RevDirectVolTrabar.Size = New Size(150, 30)
        Me.RevDirectVolTrabar.TabIndex = 8
        'RevVolTrabar
        Me.RevVolTrabar.Location = New Point(6, 106)
        Me.RevVolTrabar.Maximum = 100
        Me.RevVolTrabar.AutoSize = False
        Me.RevVolTrabar.Name = "RevVolTrabar"
        Me.RevVolTrabar.Size = New Size(150, 30)
        Me.RevVolTrabar.TabIndex = 9
        'GroupBox29
        Me.GroupBox29.Controls.Add(Me.Label259)
        Me.GroupBox29.Controls.Add(Me.Label260)
        Me.GroupBox29.Controls.Add(Me.Label261)
        Me.GroupBox29.Controls.Add(Me.Label262)
        Me.GroupBox29.Controls.Add(Me.Label264)
        Me.GroupBox29.Controls.Add(Me.Label265)
        Me.GroupBox29.Controls.Add(Me.Label266)
        Me.GroupBox29.Controls.Add(Me.Label267)
        Me.GroupBox29.Controls.Add(Me.Label268)
        Me.GroupBox29.Controls.Add(Me.RevBypassEQ3)
        Me.GroupBox29.Controls.Add(Me.RevBypassEQ2)
        Me.GroupBox29.Controls.Add(Me.RevBypassEQ1)
        Me.GroupBox29.Controls.Add(Me.RevFreqEQ1)
        Me.GroupBox29.Controls.Add(Me.RevFreqEQ2)
        Me.GroupBox29.Controls.Add(Me.RevTypeEQ1)
        Me.GroupBox29.Controls.Add(Me.RevGainEQ1)
        Me.GroupBox29.Controls.Add(Me.RevFreqEQ3)
        Me.GroupBox29.Controls.Add(Me.RevQEQ1)
        Me.GroupBox29.Controls.Add(Me.RevQEQ3)
        Me.GroupBox29.Controls.Add(Me.RevTypeEQ3)
        Me.GroupBox29.Controls.Add(Me.RevTypeEQ2)
        Me.GroupBox29.Controls.Add(Me.RevQEQ2)
        Me.GroupBox29.Controls.Add(Me.RevGainEQ3)
        Me.GroupBox29.Controls.Add(Me.RevGainEQ2)
        Me.GroupBox29.Location = New Point(419, 399)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New Size(234, 188)
        Me.GroupBox29.TabIndex = 1
        'Label259
        Me.Label259.AutoSize = True
        Me.Label259.Location = New Point(68, 18)
        Me.Label259.Name = "Label259"
        Me.Label259.Text = "1"
        'Label260
        Me.Label260.AutoSize = True
        Me.Label260.Location = New Point(126, 18)
        Me.Label260.Name = "Label260"
        Me.Label260.Text = "2"
        'Label261
        Me.Label261.AutoSize = True
        Me.Label261.Location = New Point(184, 18)
        Me.Label261.Name = "Label261"
        Me.Label261.Text = "3"
        'Label262
        Me.Label262.AutoSize = True
        Me.Label262.Location = New Point(6, 18)
        Me.Label262.Name = "Label262"
        Me.Label262.Text = "EQ"
        'Label264
        Me.Label264.AutoSize = True
        Me.Label264.Location = New Point(6, 118)
        Me.Label264.Name = "Label264"
        Me.Label264.Text = "Type"
        'Label265
        Me.Label265.AutoSize = True
        Me.Label265.Location = New Point(6, 93)
        Me.Label265.Name = "Label265"
        Me.Label265.Text = "Q"
        'Label266
        Me.Label266.AutoSize = True
        Me.Label266.Location = New Point(6, 68)
        Me.Label266.Name = "Label266"
        Me.Label266.Text = "Gain"
        'Label267
        Me.Label267.AutoSize = True
        Me.Label267.Location = New Point(6, 43)
        Me.Label267.Name = "Label267"
        Me.Label267.Text = "Freq"
        'Label268
        Me.Label268.AutoSize = True
        Me.Label268.Location = New Point(454, 168)
        Me.Label268.Name = "Label268"
        'RevBypassEQ3
        Me.RevBypassEQ3.Location = New Point(164, 143)
        Me.RevBypassEQ3.Name = "RevBypassEQ3"
        Me.RevBypassEQ3.Size = New Size(54, 20)
        Me.RevBypassEQ3.Text = "直通"
        'RevBypassEQ2
        Me.RevBypassEQ2.Location = New Point(106, 143)
        Me.RevBypassEQ2.Name = "RevBypassEQ2"
        Me.RevBypassEQ2.Size = New Size(54, 20)
        Me.RevBypassEQ2.Text = "直通"
        'RevBypassEQ1
        Me.RevBypassEQ1.Location = New Point(48, 143)
        Me.RevBypassEQ1.Name = "RevBypassEQ1"
        Me.RevBypassEQ1.Size = New Size(54, 20)
        Me.RevBypassEQ1.Text = "直通"
        'RevFreqEQ1
        Me.RevFreqEQ1.Location = New Point(48, 43)
        Me.RevFreqEQ1.Name = "RevFreqEQ1"
        Me.RevFreqEQ1.Size = New Size(54, 20)
        'RevFreqEQ2
        Me.RevFreqEQ2.Location = New Point(106, 43)
        Me.RevFreqEQ2.Name = "RevFreqEQ2"
        Me.RevFreqEQ2.Size = New Size(54, 20)
        'RevTypeEQ1
        Me.RevTypeEQ1.Location = New Point(48, 118)
        Me.RevTypeEQ1.Name = "RevTypeEQ1"
        Me.RevTypeEQ1.Size = New Size(54, 20)
        'RevGainEQ1
        Me.RevGainEQ1.Location = New Point(48, 68)
        Me.RevGainEQ1.Name = "RevGainEQ1"
        Me.RevGainEQ1.Size = New Size(54, 20)
        'RevFreqEQ3
        Me.RevFreqEQ3.Location = New Point(164, 43)
        Me.RevFreqEQ3.Name = "RevFreqEQ3"
        Me.RevFreqEQ3.Size = New Size(54, 20)
        'RevQEQ1
        Me.RevQEQ1.Location = New Point(48, 93)
        Me.RevQEQ1.Name = "RevQEQ1"
        Me.RevQEQ1.Size = New Size(54, 20)
        'RevQEQ3
        Me.RevQEQ3.Location = New Point(164, 93)
        Me.RevQEQ3.Name = "RevQEQ3"
        Me.RevQEQ3.Size = New Size(54, 20)
        'RevTypeEQ3
        Me.RevTypeEQ3.Location = New Point(164, 118)
        Me.RevTypeEQ3.Name = "RevTypeEQ3"
        Me.RevTypeEQ3.Size = New Size(54, 20)
        'RevTypeEQ2
        Me.RevTypeEQ2.Location = New Point(106, 118)
        Me.RevTypeEQ2.Name = "RevTypeEQ2"
        Me.RevTypeEQ2.Size = New Size(54, 20)
        'RevQEQ2
        Me.RevQEQ2.Location = New Point(106, 93)
        Me.RevQEQ2.Name = "RevQEQ2"
        Me.RevQEQ2.Size = New Size(54, 20)
        'RevGainEQ3
        Me.RevGainEQ3.Location = New Point(164, 68)
        Me.RevGainEQ3.Name = "RevGainEQ3"
        Me.RevGainEQ3.Size = New Size(54, 20)
        'RevGainEQ2
        Me.RevGainEQ2.Location = New Point(106, 68)
        Me.RevGainEQ2.Name = "RevGainEQ2"
        Me.RevGainEQ2.Size = New Size(54, 20)
        'RevPic
        Me.RevPic.BackColor = System.Drawing.Color.Black
        Me.RevPic.Location = New Point(6, 18)
        Me.RevPic.Name = "RevPic"
        Me.RevPic.Size = New Size(890, 375)
        Me.RevPic.TabIndex = 2
        'RevEQBypass
        Me.RevEQBypass.Location = New Point(902, 18)
        Me.RevEQBypass.Name = "RevEQBypass"
        Me.RevEQBypass.Size = New Size(96, 25)
        Me.RevEQBypass.TabIndex = 3
        Me.RevEQBypass.Text = "Bypass Rev EQ"
        'RevEQReset
        Me.RevEQReset.Location = New Point(902, 47)
        Me.RevEQReset.Name = "RevEQReset"
        Me.RevEQReset.Size = New Size(96, 25)
        Me.RevEQReset.TabIndex = 4
        Me.RevEQReset.Text = "Reset Rev EQ"
        'MainOut
        Me.MainOut.Controls.Add(Me.MainGrp)
        Me.MainOut.Name = "MainOut"
        Me.MainOut.Size = New Size(1380, 655)
        Me.MainOut.TabIndex = 6
        Me.MainOut.Text = "Main"
        Me.MainOut.UseVisualStyleBackColor = True
        'MainGrp
        Me.MainGrp.Controls.Add(Me.MainBypassEQ)
        Me.MainGrp.Controls.Add(Me.MainResetEQ)
        Me.MainGrp.Controls.Add(Me.MainPic)
        Me.MainGrp.Controls.Add(Me.GroupBox9)
        Me.MainGrp.Controls.Add(Me.MainLimGrp)
        Me.MainGrp.Controls.Add(Me.GroupBox11)
        Me.MainGrp.Location = New Point(3, 3)
        Me.MainGrp.Name = "MainGrp"
        Me.MainGrp.Size = New Size(1374, 649)
        Me.MainGrp.TabIndex = 0
        'MainBypassEQ
        Me.MainBypassEQ.Location = New Point(902, 18)
        Me.MainBypassEQ.Name = "MainBypassEQ"
        Me.MainBypassEQ.Size = New Size(96, 25)
        Me.MainBypassEQ.TabIndex = 0
        Me.MainBypassEQ.Text = "Bypass Main EQ"
        'MainResetEQ
        Me.MainResetEQ.Location = New Point(902, 47)
        Me.MainResetEQ.Name = "MainResetEQ"
        Me.MainResetEQ.Size = New Size(96, 25)
        Me.MainResetEQ.TabIndex = 1
        Me.MainResetEQ.Text = "Reset Main EQ"
        'MainPic
        Me.MainPic.BackColor = System.Drawing.Color.Black
        Me.MainPic.Location = New Point(6, 18)
        Me.MainPic.Name = "MainPic"
        Me.MainPic.Size = New Size(890, 375)
        Me.MainPic.TabIndex = 2
        'GroupBox9
        Me.GroupBox9.Controls.Add(Me.Label80)
        Me.GroupBox9.Controls.Add(Me.MainHpfSlope)
        Me.GroupBox9.Controls.Add(Me.Label84)
        Me.GroupBox9.Controls.Add(Me.Label77)
        Me.GroupBox9.Controls.Add(Me.MainWorkMode)
        Me.GroupBox9.Controls.Add(Me.Label75)
        Me.GroupBox9.Controls.Add(Me.Label73)
        Me.GroupBox9.Controls.Add(Me.Label50)
        Me.GroupBox9.Controls.Add(Me.MainRevVolPhase)
        Me.GroupBox9.Controls.Add(Me.MainEchoVolPhase)
        Me.GroupBox9.Controls.Add(Me.MainMicVolPhase)
        Me.GroupBox9.Controls.Add(Me.MainMusicVolPhase)
        Me.GroupBox9.Controls.Add(Me.MainEchoVolTrabar)
        Me.GroupBox9.Controls.Add(Me.MainMicVolTrabar)
        Me.GroupBox9.Controls.Add(Me.MainMusicVolTrabar)
        Me.GroupBox9.Controls.Add(Me.Label53)
        Me.GroupBox9.Controls.Add(Me.MainRevVolTrabar)
        Me.GroupBox9.Controls.Add(Me.Label83)
        Me.GroupBox9.Controls.Add(Me.Label81)
        Me.GroupBox9.Controls.Add(Me.Label82)
        Me.GroupBox9.Controls.Add(Me.Label79)
        Me.GroupBox9.Controls.Add(Me.Label78)
        Me.GroupBox9.Controls.Add(Me.MainMuteR)
        Me.GroupBox9.Controls.Add(Me.MainMuteL)
        Me.GroupBox9.Controls.Add(Me.MainDelayR)
        Me.GroupBox9.Controls.Add(Me.MainDelayL)
        Me.GroupBox9.Controls.Add(Me.MainHpf)
        Me.GroupBox9.Controls.Add(Me.MainEchoVolLable)
        Me.GroupBox9.Controls.Add(Me.MainRevVolLable)
        Me.GroupBox9.Controls.Add(Me.MainMicVolLable)
        Me.GroupBox9.Controls.Add(Me.MainMusicVolLable)
        Me.GroupBox9.Location = New Point(478, 399)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New Size(518, 243)
        Me.GroupBox9.TabIndex = 3
        'Label80
        Me.Label80.AutoSize = True
        Me.Label80.Location = New Point(6, 154)
        Me.Label80.Name = "Label80"
        Me.Label80.Text = "HpfSlope"
        'MainHpfSlope
        Me.MainHpfSlope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MainHpfSlope.Items.AddRange(New Object() {"12dB", "24dB"})
        Me.MainHpfSlope.Location = New Point(76, 154)
        Me.MainHpfSlope.Name = "MainHpfSlope"
        Me.MainHpfSlope.Size = New Size(100, 21)
        Me.MainHpfSlope.Tag = 1
        Me.MainHpfSlope.TabIndex = 0
        Me.MainHpfSlope.SelectedIndex = 0
        'Label84
        Me.Label84.AutoSize = True
        Me.Label84.Location = New Point(182, 154)
        Me.Label84.Name = "Label84"
        Me.Label84.Text = "Work Mode"
        'Label77
        Me.Label77.AutoSize = True
        Me.Label77.Location = New Point(6, 126)
        Me.Label77.Name = "Label77"
        Me.Label77.Text = "RevVol"
        'MainWorkMode
        Me.MainWorkMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MainWorkMode.Items.AddRange(New Object() {"唱歌", "的士高", "自动"})
        Me.MainWorkMode.Location = New Point(259, 154)
        Me.MainWorkMode.Name = "MainWorkMode"
        Me.MainWorkMode.Size = New Size(100, 21)
        Me.MainWorkMode.Tag = 1
        Me.MainWorkMode.TabIndex = 1
        Me.MainWorkMode.SelectedIndex = 0
        'Label75
        Me.Label75.AutoSize = True
        Me.Label75.Location = New Point(6, 92)
        Me.Label75.Name = "Label75"
        Me.Label75.Text = "EchoVol"
        'Label73
        Me.Label73.AutoSize = True
        Me.Label73.Location = New Point(6, 58)
        Me.Label73.Name = "Label73"
        Me.Label73.Text = "MicVol"
        'Label50
        Me.Label50.AutoSize = True
        Me.Label50.Location = New Point(6, 24)
        Me.Label50.Name = "Label50"
        Me.Label50.Text = "MusicVol"
        'MainRevVolPhase
        Me.MainRevVolPhase.Location = New Point(290, 120)
        Me.MainRevVolPhase.Name = "MainRevVolPhase"
        Me.MainRevVolPhase.Size = New Size(28, 23)
        Me.MainRevVolPhase.TabIndex = 2
        Me.MainRevVolPhase.Text = "+"
        'MainEchoVolPhase
        Me.MainEchoVolPhase.Location = New Point(290, 86)
        Me.MainEchoVolPhase.Name = "MainEchoVolPhase"
        Me.MainEchoVolPhase.Size = New Size(28, 23)
        Me.MainEchoVolPhase.TabIndex = 3
        Me.MainEchoVolPhase.Text = "+"
        'MainMicVolPhase
        Me.MainMicVolPhase.Location = New Point(290, 52)
        Me.MainMicVolPhase.Name = "MainMicVolPhase"
        Me.MainMicVolPhase.Size = New Size(28, 23)
        Me.MainMicVolPhase.TabIndex = 4
        Me.MainMicVolPhase.Text = "+"
        'MainMusicVolPhase
        Me.MainMusicVolPhase.Location = New Point(290, 18)
        Me.MainMusicVolPhase.Name = "MainMusicVolPhase"
        Me.MainMusicVolPhase.Size = New Size(28, 23)
        Me.MainMusicVolPhase.TabIndex = 5
        Me.MainMusicVolPhase.Text = "+"
        'MainEchoVolTrabar
        Me.MainEchoVolTrabar.Location = New Point(80, 86)
        Me.MainEchoVolTrabar.Maximum = 200
        Me.MainEchoVolTrabar.AutoSize = False
        Me.MainEchoVolTrabar.Name = "MainEchoVolTrabar"
        Me.MainEchoVolTrabar.Size = New Size(150, 30)
        Me.MainEchoVolTrabar.TabIndex = 6
        'MainMicVolTrabar
        Me.MainMicVolTrabar.Location = New Point(80, 52)
        Me.MainMicVolTrabar.Maximum = 200
        Me.MainMicVolTrabar.AutoSize = False
        Me.MainMicVolTrabar.Name = "MainMicVolTrabar"
        Me.MainMicVolTrabar.Size = New Size(150, 30)
        Me.MainMicVolTrabar.TabIndex = 7
        'MainMusicVolTrabar
        Me.MainMusicVolTrabar.Location = New Point(80, 18)
        Me.MainMusicVolTrabar.Maximum = 200
        Me.MainMusicVolTrabar.AutoSize = False
        Me.MainMusicVolTrabar.Name = "MainMusicVolTrabar"
        Me.MainMusicVolTrabar.Size = New Size(150, 30)
        Me.MainMusicVolTrabar.TabIndex = 8
        'Label53
        Me.Label53.AutoSize = True
        Me.Label53.Location = New Point(365, 154)
        Me.Label53.Name = "Label53"
        Me.Label53.Text = "Volume Mixer"
        'MainRevVolTrabar
        Me.MainRevVolTrabar.Location = New Point(80, 120)
        Me.MainRevVolTrabar.Maximum = 200
        Me.MainRevVolTrabar.AutoSize = False
        Me.MainRevVolTrabar.Name = "MainRevVolTrabar"
        Me.MainRevVolTrabar.Size = New Size(150, 30)
        Me.MainRevVolTrabar.TabIndex = 9
        'Label83
        Me.Label83.AutoSize = True
        Me.Label83.Location = New Point(463, 154)
        Me.Label83.Name = "Label83"
        Me.Label83.Text = "Right"
        'Label81
        Me.Label81.AutoSize = True
        Me.Label81.Location = New Point(6, 181)
        Me.Label81.Name = "Label81"
        Me.Label81.Text = "DelayR"
        'Label82
        Me.Label82.AutoSize = True
        Me.Label82.Location = New Point(62, 181)
        Me.Label82.Name = "Label82"
        Me.Label82.Text = "Left"
        'Label79
        Me.Label79.AutoSize = True
        Me.Label79.Location = New Point(104, 181)
        Me.Label79.Name = "Label79"
        Me.Label79.Text = "DelayL"
        'Label78
        Me.Label78.AutoSize = True
        Me.Label78.Location = New Point(160, 181)
        Me.Label78.Name = "Label78"
        Me.Label78.Text = "HpfFreq"
        'MainMuteR
        Me.MainMuteR.Location = New Point(223, 181)
        Me.MainMuteR.Name = "MainMuteR"
        Me.MainMuteR.Size = New Size(48, 23)
        Me.MainMuteR.TabIndex = 10
        Me.MainMuteR.Text = "Mute"
        'MainMuteL
        Me.MainMuteL.Location = New Point(277, 181)
        Me.MainMuteL.Name = "MainMuteL"
        Me.MainMuteL.Size = New Size(48, 23)
        Me.MainMuteL.TabIndex = 11
        Me.MainMuteL.Text = "Mute"
        'MainDelayR
        Me.MainDelayR.Location = New Point(331, 181)
        Me.MainDelayR.Name = "MainDelayR"
        Me.MainDelayR.Size = New Size(72, 21)
        Me.MainDelayR.TabIndex = 12
        'MainDelayL
        Me.MainDelayL.Location = New Point(409, 181)
        Me.MainDelayL.Name = "MainDelayL"
        Me.MainDelayL.Size = New Size(72, 21)
        Me.MainDelayL.TabIndex = 13
        'MainHpf
        Me.MainHpf.Items.AddRange(New Object() {"309Hz", "303Hz", "297Hz", "292Hz", "286Hz", "281Hz", "275Hz", "270Hz", "265Hz", "260Hz", "255Hz", "250Hz", "245Hz", "241Hz", "236Hz", "231Hz", "227Hz", "223Hz", "218Hz", "214Hz", "210Hz", "206Hz", "202Hz", "198Hz", "195Hz", "191Hz", "187Hz", "184Hz", "180Hz", "177Hz", "173Hz", "170Hz", "167Hz", "164Hz", "161Hz", "157Hz", "154Hz", "152Hz", "149Hz", "146Hz", "143Hz", "140Hz", "138Hz", "135Hz", "132Hz", "130Hz", "127Hz", "125Hz", "123Hz", "120Hz", "118Hz", "116Hz", "114Hz", "111Hz", "109Hz", "107Hz", "105Hz", "103Hz", "101Hz", "99Hz", "97Hz", "95Hz", "94Hz", "91.9Hz", "90.1Hz", "88.4Hz", "86.7Hz", "85Hz", "83.4Hz", "81.8Hz", "80.3Hz", "78.7Hz", "77.2Hz", "75.8Hz", "74.3Hz", "72.9Hz", "71.5Hz", "70.2Hz", "68.8Hz", "67.5Hz", "66.2Hz", "65Hz", "63.7Hz", "62.5Hz", "61.3Hz", "60.1Hz", "59Hz", "57.9Hz", "56.8Hz", "55.7Hz", "54.6Hz", "53.6Hz", "52.6Hz", "51.6Hz", "50.6Hz", "49.6Hz", "48.7Hz", "47.7Hz", "46.8Hz", "45.9Hz", "45.1Hz", "44.2Hz", "43.4Hz", "42.5Hz", "41.7Hz", "40.9Hz", "40.1Hz", "39.4Hz", "38.6Hz", "37.9Hz", "37.2Hz", "36.5Hz", "35.8Hz", "35.1Hz", "34.4Hz", "33.8Hz", "33.1Hz", "32.5Hz", "31.9Hz", "31.3Hz", "30.7Hz", "30.1Hz", "29.5Hz", "28.9Hz", "28.4Hz", "27.8Hz", "27.3Hz", "26.8Hz", "26.3Hz", "25.8Hz", "25.3Hz", "24.8Hz", "24.3Hz", "23.9Hz", "23.4Hz", "23Hz", "22.5Hz", "22.1Hz", "21.7Hz", "21.3Hz", "20.9Hz", "20.5Hz", "20.1Hz", "19.7Hz"})
        Me.MainHpf.Location = New Point(6, 210)
        Me.MainHpf.Name = "MainHpf"
        Me.MainHpf.Size = New Size(72, 21)
        Me.MainHpf.Tag = 0
        Me.MainHpf.TabIndex = 14
        Me.MainHpf.SelectedIndex = 143
        'MainEchoVolLable
        Me.MainEchoVolLable.Location = New Point(236, 86)
        Me.MainEchoVolLable.Name = "MainEchoVolLable"
        Me.MainEchoVolLable.Size = New Size(48, 21)
        Me.MainEchoVolLable.TabIndex = 15
        Me.MainEchoVolLable.Text = "0"
        'MainRevVolLable
        Me.MainRevVolLable.Location = New Point(236, 120)
        Me.MainRevVolLable.Name = "MainRevVolLable"
        Me.MainRevVolLable.Size = New Size(48, 21)
        Me.MainRevVolLable.TabIndex = 16
        Me.MainRevVolLable.Text = "0"
        'MainMicVolLable
        Me.MainMicVolLable.Location = New Point(236, 52)
        Me.MainMicVolLable.Name = "MainMicVolLable"
        Me.MainMicVolLable.Size = New Size(48, 21)
        Me.MainMicVolLable.TabIndex = 17
        Me.MainMicVolLable.Text = "0"
        'MainMusicVolLable
        Me.MainMusicVolLable.Location = New Point(236, 18)
        Me.MainMusicVolLable.Name = "MainMusicVolLable"
        Me.MainMusicVolLable.Size = New Size(48, 21)
        Me.MainMusicVolLable.TabIndex = 18
        Me.MainMusicVolLable.Text = "0"
        'MainLimGrp
        Me.MainLimGrp.Controls.Add(Me.MainLimiterPic)
        Me.MainLimGrp.Controls.Add(Me.Label54)
        Me.MainLimGrp.Controls.Add(Me.Label55)
        Me.MainLimGrp.Controls.Add(Me.Label56)
        Me.MainLimGrp.Controls.Add(Me.Label57)
        Me.MainLimGrp.Controls.Add(Me.Label58)
        Me.MainLimGrp.Controls.Add(Me.Label59)
        Me.MainLimGrp.Controls.Add(Me.MainKneeGain)
        Me.MainLimGrp.Controls.Add(Me.MainRatio)
        Me.MainLimGrp.Controls.Add(Me.MainThrehold)
        Me.MainLimGrp.Controls.Add(Me.MainDecayTIme)
        Me.MainLimGrp.Controls.Add(Me.MainAttTime)
        Me.MainLimGrp.Location = New Point(1004, 18)
        Me.MainLimGrp.Name = "MainLimGrp"
        Me.MainLimGrp.Size = New Size(286, 176)
        Me.MainLimGrp.TabIndex = 4
        'MainLimiterPic
        Me.MainLimiterPic.BackColor = System.Drawing.Color.Black
        Me.MainLimiterPic.Location = New Point(6, 18)
        Me.MainLimiterPic.Name = "MainLimiterPic"
        Me.MainLimiterPic.Size = New Size(140, 125)
        Me.MainLimiterPic.TabIndex = 0
        'Label54
        Me.Label54.AutoSize = True
        Me.Label54.Location = New Point(152, 125)
        Me.Label54.Name = "Label54"
        Me.Label54.Text = "KneeGain"
        'Label55
        Me.Label55.AutoSize = True
        Me.Label55.Location = New Point(152, 99)
        Me.Label55.Name = "Label55"
        Me.Label55.Text = "Ratio"
        'Label56
        Me.Label56.AutoSize = True
        Me.Label56.Location = New Point(152, 73)
        Me.Label56.Name = "Label56"
        Me.Label56.Text = "Release"
        'Label57
        Me.Label57.AutoSize = True
        Me.Label57.Location = New Point(152, 21)
        Me.Label57.Name = "Label57"
        Me.Label57.Text = "Threshold"
        'Label58
        Me.Label58.AutoSize = True
        Me.Label58.Location = New Point(152, 47)
        Me.Label58.Name = "Label58"
        Me.Label58.Text = "Attack"
        'Label59
        Me.Label59.AutoSize = True
        Me.Label59.Location = New Point(6, 150)
        Me.Label59.Name = "Label59"
        Me.Label59.Text = "Limiter"
        'MainKneeGain
        Me.MainKneeGain.Items.AddRange(New Object() {"10.0dB", "9.9dB", "9.8dB", "9.7dB", "9.6dB", "9.5dB", "9.4dB", "9.3dB", "9.2dB", "9.1dB", "9.0dB", "8.9dB", "8.8dB", "8.7dB", "8.6dB", "8.5dB", "8.4dB", "8.3dB", "8.2dB", "8.1dB", "8.0dB", "7.9dB", "7.8dB", "7.7dB", "7.6dB", "7.5dB", "7.4dB", "7.3dB", "7.2dB", "7.1dB", "7.0dB", "6.9dB", "6.8dB", "6.7dB", "6.6dB", "6.5dB", "6.4dB", "6.3dB", "6.2dB", "6.1dB", "6.0dB", "5.9dB", "5.8dB", "5.7dB", "5.6dB", "5.5dB", "5.4dB", "5.3dB", "5.2dB", "5.1dB", "5.0dB", "4.9dB", "4.8dB", "4.7dB", "4.6dB", "4.5dB", "4.4dB", "4.3dB", "4.2dB", "4.1dB", "4.0dB", "3.9dB", "3.8dB", "3.7dB", "3.6dB", "3.5dB", "3.4dB", "3.3dB", "3.2dB", "3.1dB", "3.0dB", "2.9dB", "2.8dB", "2.7dB", "2.6dB", "2.5dB", "2.4dB", "2.3dB", "2.2dB", "2.1dB", "2.0dB", "1.9dB", "1.8dB", "1.7dB", "1.6dB", "1.5dB", "1.4dB", "1.3dB", "1.2dB", "1.1dB", "1.0dB", "0.9dB", "0.8dB", "0.7dB", "0.6dB", "0.5dB", "0.4dB", "0.3dB", "0.2dB"})
        Me.MainKneeGain.Location = New Point(222, 122)
        Me.MainKneeGain.Name = "MainKneeGain"
        Me.MainKneeGain.Size = New Size(58, 21)
        Me.MainKneeGain.Tag = 4
        Me.MainKneeGain.TabIndex = 4
        Me.MainKneeGain.SelectedIndex = 90
        'MainRatio
        Me.MainRatio.Items.AddRange(New Object() {"100:1", "30:1", "26:1", "24:1", "22:1", "20:1", "19:1", "18:1", "17:1", "16:1", "15:1", "14:1", "13:1", "12:1", "11.4:1", "10.8:1", "10.2:1", "9.6:1", "9:1", "8.4:1", "8:1", "7.6:1", "7.2:1", "6.8:1", "6.4:1", "6:1", "5.6:1", "5.2:1", "4.8:1", "4.4:1", "4:1", "3.6:1", "3.2:1", "2.8:1", "2.4:1", "2:1", "1.8:1", "1.6:1", "1.4:1", "1.2:1", "1:1"})
        Me.MainRatio.Location = New Point(222, 96)
        Me.MainRatio.Name = "MainRatio"
        Me.MainRatio.Size = New Size(58, 21)
        Me.MainRatio.Tag = 3
        Me.MainRatio.TabIndex = 3
        Me.MainRatio.SelectedIndex = 30
        'MainThrehold
        Me.MainThrehold.Items.AddRange(New Object() {"14dB", "13dB", "12dB", "11dB", "10dB", "9dB", "8dB", "7dB", "6dB", "5dB", "4dB", "3dB", "2dB", "1dB", "0dB", "-1dB", "-2dB", "-3dB", "-4dB", "-5dB", "-6dB", "-7dB", "-8dB", "-9dB", "-10dB", "-11dB", "-12dB", "-13dB", "-14dB", "-15dB", "-16dB", "-17dB", "-18dB", "-19dB", "-20dB"})
        Me.MainThrehold.Location = New Point(222, 18)
        Me.MainThrehold.Name = "MainThrehold"
        Me.MainThrehold.Size = New Size(58, 21)
        Me.MainThrehold.Tag = 0
        Me.MainThrehold.TabIndex = 0
        Me.MainThrehold.SelectedIndex = 14
        'MainDecayTIme
        Me.MainDecayTIme.Items.AddRange(New Object() {"32s", "24s", "16s", "12s", "8s", "6s", "4s", "2s"})
        Me.MainDecayTIme.Location = New Point(222, 70)
        Me.MainDecayTIme.Name = "MainDecayTIme"
        Me.MainDecayTIme.Size = New Size(58, 21)
        Me.MainDecayTIme.Tag = 2
        Me.MainDecayTIme.TabIndex = 2
        Me.MainDecayTIme.SelectedIndex = 4
        'MainAttTime
        Me.MainAttTime.Items.AddRange(New Object() {"90ms", "64ms", "45ms", "32ms", "23ms", "16ms", "11ms", "8ms", "5.7ms", "4ms", "2.8ms", "2ms", "1.4ms", "1ms", "0.7ms", "0.5ms"})
        Me.MainAttTime.Location = New Point(222, 44)
        Me.MainAttTime.Name = "MainAttTime"
        Me.MainAttTime.Size = New Size(58, 21)
        Me.MainAttTime.Tag = 1
        Me.MainAttTime.TabIndex = 1
        Me.MainAttTime.SelectedIndex = 8
        'GroupBox11
        Me.GroupBox11.Controls.Add(Me.MainBypassEQ7)
        Me.GroupBox11.Controls.Add(Me.MainBypassEQ6)
        Me.GroupBox11.Controls.Add(Me.MainBypassEQ5)
        Me.GroupBox11.Controls.Add(Me.MainBypassEQ4)
        Me.GroupBox11.Controls.Add(Me.MainBypassEQ3)
        Me.GroupBox11.Controls.Add(Me.MainBypassEQ2)
        Me.GroupBox11.Controls.Add(Me.MainBypassEQ1)
        Me.GroupBox11.Controls.Add(Me.Label60)
        Me.GroupBox11.Controls.Add(Me.Label61)
        Me.GroupBox11.Controls.Add(Me.Label62)
        Me.GroupBox11.Controls.Add(Me.Label63)
        Me.GroupBox11.Controls.Add(Me.Label64)
        Me.GroupBox11.Controls.Add(Me.Label65)
        Me.GroupBox11.Controls.Add(Me.Label66)
        Me.GroupBox11.Controls.Add(Me.MainEQ)
        Me.GroupBox11.Controls.Add(Me.MainFreqEQ1)
        Me.GroupBox11.Controls.Add(Me.MainFreqEQ2)
        Me.GroupBox11.Controls.Add(Me.MainTypeEQ1)
        Me.GroupBox11.Controls.Add(Me.MainTypeEQ7)
        Me.GroupBox11.Controls.Add(Me.MainTypeEQ5)
        Me.GroupBox11.Controls.Add(Me.MainTypeEQ6)
        Me.GroupBox11.Controls.Add(Me.MainTypeEQ4)
        Me.GroupBox11.Controls.Add(Me.MainQEQ7)
        Me.GroupBox11.Controls.Add(Me.MainQEQ5)
        Me.GroupBox11.Controls.Add(Me.MainGainEQ1)
        Me.GroupBox11.Controls.Add(Me.MainGainEQ7)
        Me.GroupBox11.Controls.Add(Me.MainGainEQ5)
        Me.GroupBox11.Controls.Add(Me.MainFreqEQ7)
        Me.GroupBox11.Controls.Add(Me.MainFreqEQ5)
        Me.GroupBox11.Controls.Add(Me.MainQEQ6)
        Me.GroupBox11.Controls.Add(Me.MainFreqEQ3)
        Me.GroupBox11.Controls.Add(Me.MainQEQ4)
        Me.GroupBox11.Controls.Add(Me.MainFreqEQ6)
        Me.GroupBox11.Controls.Add(Me.MainQEQ1)
        Me.GroupBox11.Controls.Add(Me.MainFreqEQ4)
        Me.GroupBox11.Controls.Add(Me.MainQEQ3)
        Me.GroupBox11.Controls.Add(Me.MainGainEQ6)
        Me.GroupBox11.Controls.Add(Me.MainGainEQ4)
        Me.GroupBox11.Controls.Add(Me.MainTypeEQ3)
        Me.GroupBox11.Controls.Add(Me.MainTypeEQ2)
        Me.GroupBox11.Controls.Add(Me.Label68)
        Me.GroupBox11.Controls.Add(Me.Label69)
        Me.GroupBox11.Controls.Add(Me.Label70)
        Me.GroupBox11.Controls.Add(Me.Label71)
        Me.GroupBox11.Controls.Add(Me.MainQEQ2)
        Me.GroupBox11.Controls.Add(Me.Label72)
        Me.GroupBox11.Controls.Add(Me.MainGainEQ3)
        Me.GroupBox11.Controls.Add(Me.MainGainEQ2)
        Me.GroupBox11.Location = New Point(6, 399)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New Size(466, 188)
        Me.GroupBox11.TabIndex = 5
        'MainBypassEQ7
        Me.MainBypassEQ7.Location = New Point(396, 143)
        Me.MainBypassEQ7.Name = "MainBypassEQ7"
        Me.MainBypassEQ7.Size = New Size(54, 20)
        Me.MainBypassEQ7.Text = "直通"
        'MainBypassEQ6
        Me.MainBypassEQ6.Location = New Point(338, 143)
        Me.MainBypassEQ6.Name = "MainBypassEQ6"
        Me.MainBypassEQ6.Size = New Size(54, 20)
        Me.MainBypassEQ6.Text = "直通"
        'MainBypassEQ5
        Me.MainBypassEQ5.Location = New Point(280, 143)
        Me.MainBypassEQ5.Name = "MainBypassEQ5"
        Me.MainBypassEQ5.Size = New Size(54, 20)
        Me.MainBypassEQ5.Text = "直通"
        'MainBypassEQ4
        Me.MainBypassEQ4.Location = New Point(222, 143)
        Me.MainBypassEQ4.Name = "MainBypassEQ4"
        Me.MainBypassEQ4.Size = New Size(54, 20)
        Me.MainBypassEQ4.Text = "直通"
        'MainBypassEQ3
        Me.MainBypassEQ3.Location = New Point(164, 143)
        Me.MainBypassEQ3.Name = "MainBypassEQ3"
        Me.MainBypassEQ3.Size = New Size(54, 20)
        Me.MainBypassEQ3.Text = "直通"
        'MainBypassEQ2
        Me.MainBypassEQ2.Location = New Point(106, 143)
        Me.MainBypassEQ2.Name = "MainBypassEQ2"
        Me.MainBypassEQ2.Size = New Size(54, 20)
        Me.MainBypassEQ2.Text = "直通"
        'MainBypassEQ1
        Me.MainBypassEQ1.Location = New Point(48, 143)
        Me.MainBypassEQ1.Name = "MainBypassEQ1"
        Me.MainBypassEQ1.Size = New Size(54, 20)
        Me.MainBypassEQ1.Text = "直通"
        'Label60
        Me.Label60.AutoSize = True
        Me.Label60.Location = New Point(68, 18)
        Me.Label60.Name = "Label60"
        Me.Label60.Text = "1"
        'Label61
        Me.Label61.AutoSize = True
        Me.Label61.Location = New Point(126, 18)
        Me.Label61.Name = "Label61"
        Me.Label61.Text = "2"
        'Label62
        Me.Label62.AutoSize = True
        Me.Label62.Location = New Point(184, 18)
        Me.Label62.Name = "Label62"
        Me.Label62.Text = "3"
        'Label63
        Me.Label63.AutoSize = True
        Me.Label63.Location = New Point(242, 18)
        Me.Label63.Name = "Label63"
        Me.Label63.Text = "4"
        'Label64
        Me.Label64.AutoSize = True
        Me.Label64.Location = New Point(300, 18)
        Me.Label64.Name = "Label64"
        Me.Label64.Text = "5"
        'Label65
        Me.Label65.AutoSize = True
        Me.Label65.Location = New Point(358, 18)
        Me.Label65.Name = "Label65"
        Me.Label65.Text = "6"
        'Label66
        Me.Label66.AutoSize = True
        Me.Label66.Location = New Point(416, 18)
        Me.Label66.Name = "Label66"
        Me.Label66.Text = "7"
        'MainEQ
        Me.MainEQ.AutoSize = True
        Me.MainEQ.Location = New Point(6, 18)
        Me.MainEQ.Name = "MainEQ"
        Me.MainEQ.Text = "EQ"
        'MainFreqEQ1
        Me.MainFreqEQ1.Location = New Point(48, 43)
        Me.MainFreqEQ1.Name = "MainFreqEQ1"
        Me.MainFreqEQ1.Size = New Size(54, 20)
        'MainFreqEQ2
        Me.MainFreqEQ2.Location = New Point(106, 43)
        Me.MainFreqEQ2.Name = "MainFreqEQ2"
        Me.MainFreqEQ2.Size = New Size(54, 20)
        'MainTypeEQ1
        Me.MainTypeEQ1.Location = New Point(48, 118)
        Me.MainTypeEQ1.Name = "MainTypeEQ1"
        Me.MainTypeEQ1.Size = New Size(54, 20)
        'MainTypeEQ7
        Me.MainTypeEQ7.Location = New Point(396, 118)
        Me.MainTypeEQ7.Name = "MainTypeEQ7"
        Me.MainTypeEQ7.Size = New Size(54, 20)
        'MainTypeEQ5
        Me.MainTypeEQ5.Location = New Point(280, 118)
        Me.MainTypeEQ5.Name = "MainTypeEQ5"
        Me.MainTypeEQ5.Size = New Size(54, 20)
        'MainTypeEQ6
        Me.MainTypeEQ6.Location = New Point(338, 118)
        Me.MainTypeEQ6.Name = "MainTypeEQ6"
        Me.MainTypeEQ6.Size = New Size(54, 20)
        'MainTypeEQ4
        Me.MainTypeEQ4.Location = New Point(222, 118)
        Me.MainTypeEQ4.Name = "MainTypeEQ4"
        Me.MainTypeEQ4.Size = New Size(54, 20)
        'MainQEQ7
        Me.MainQEQ7.Location = New Point(396, 93)
        Me.MainQEQ7.Name = "MainQEQ7"
        Me.MainQEQ7.Size = New Size(54, 20)
        'MainQEQ5
        Me.MainQEQ5.Location = New Point(280, 93)
        Me.MainQEQ5.Name = "MainQEQ5"
        Me.MainQEQ5.Size = New Size(54, 20)
        'MainGainEQ1
        Me.MainGainEQ1.Location = New Point(48, 68)
        Me.MainGainEQ1.Name = "MainGainEQ1"
        Me.MainGainEQ1.Size = New Size(54, 20)
        'MainGainEQ7
        Me.MainGainEQ7.Location = New Point(396, 68)
        Me.MainGainEQ7.Name = "MainGainEQ7"
        Me.MainGainEQ7.Size = New Size(54, 20)
        'MainGainEQ5
        Me.MainGainEQ5.Location = New Point(280, 68)
        Me.MainGainEQ5.Name = "MainGainEQ5"
        Me.MainGainEQ5.Size = New Size(54, 20)
        'MainFreqEQ7
        Me.MainFreqEQ7.Location = New Point(396, 43)
        Me.MainFreqEQ7.Name = "MainFreqEQ7"
        Me.MainFreqEQ7.Size = New Size(54, 20)
        'MainFreqEQ5
        Me.MainFreqEQ5.Location = New Point(280, 43)
        Me.MainFreqEQ5.Name = "MainFreqEQ5"
        Me.MainFreqEQ5.Size = New Size(54, 20)
        'MainQEQ6
        Me.MainQEQ6.Location = New Point(338, 93)
        Me.MainQEQ6.Name = "MainQEQ6"
        Me.MainQEQ6.Size = New Size(54, 20)
        'MainFreqEQ3
        Me.MainFreqEQ3.Location = New Point(164, 43)
        Me.MainFreqEQ3.Name = "MainFreqEQ3"
        Me.MainFreqEQ3.Size = New Size(54, 20)
        'MainQEQ4
        Me.MainQEQ4.Location = New Point(222, 93)
        Me.MainQEQ4.Name = "MainQEQ4"
        Me.MainQEQ4.Size = New Size(54, 20)
        'MainFreqEQ6
        Me.MainFreqEQ6.Location = New Point(338, 43)
        Me.MainFreqEQ6.Name = "MainFreqEQ6"
        Me.MainFreqEQ6.Size = New Size(54, 20)
        'MainQEQ1
        Me.MainQEQ1.Location = New Point(48, 93)
        Me.MainQEQ1.Name = "MainQEQ1"
        Me.MainQEQ1.Size = New Size(54, 20)
        'MainFreqEQ4
        Me.MainFreqEQ4.Location = New Point(222, 43)
        Me.MainFreqEQ4.Name = "MainFreqEQ4"
        Me.MainFreqEQ4.Size = New Size(54, 20)
        'MainQEQ3
        Me.MainQEQ3.Location = New Point(164, 93)
        Me.MainQEQ3.Name = "MainQEQ3"
        Me.MainQEQ3.Size = New Size(54, 20)
        'MainGainEQ6
        Me.MainGainEQ6.Location = New Point(338, 68)
        Me.MainGainEQ6.Name = "MainGainEQ6"
        Me.MainGainEQ6.Size = New Size(54, 20)
        'MainGainEQ4
        Me.MainGainEQ4.Location = New Point(222, 68)
        Me.MainGainEQ4.Name = "MainGainEQ4"
        Me.MainGainEQ4.Size = New Size(54, 20)
        'MainTypeEQ3
        Me.MainTypeEQ3.Location = New Point(164, 118)
        Me.MainTypeEQ3.Name = "MainTypeEQ3"
        Me.MainTypeEQ3.Size = New Size(54, 20)
        'MainTypeEQ2
        Me.MainTypeEQ2.Location = New Point(106, 118)
        Me.MainTypeEQ2.Name = "MainTypeEQ2"
        Me.MainTypeEQ2.Size = New Size(54, 20)
        'Label68
        Me.Label68.AutoSize = True
        Me.Label68.Location = New Point(6, 118)
        Me.Label68.Name = "Label68"
        Me.Label68.Text = "Type"
        'Label69
        Me.Label69.AutoSize = True
        Me.Label69.Location = New Point(6, 93)
        Me.Label69.Name = "Label69"
        Me.Label69.Text = "Q"
        'Label70
        Me.Label70.AutoSize = True
        Me.Label70.Location = New Point(6, 68)
        Me.Label70.Name = "Label70"
        Me.Label70.Text = "Gain"
        'Label71
        Me.Label71.AutoSize = True
        Me.Label71.Location = New Point(6, 43)
        Me.Label71.Name = "Label71"
        Me.Label71.Text = "Freq"
        'MainQEQ2
        Me.MainQEQ2.Location = New Point(106, 93)
        Me.MainQEQ2.Name = "MainQEQ2"
        Me.MainQEQ2.Size = New Size(54, 20)
        'Label72
        Me.Label72.AutoSize = True
        Me.Label72.Location = New Point(454, 168)
        Me.Label72.Name = "Label72"
        'MainGainEQ3
        Me.MainGainEQ3.Location = New Point(164, 68)
        Me.MainGainEQ3.Name = "MainGainEQ3"
        Me.MainGainEQ3.Size = New Size(54, 20)
        'MainGainEQ2
        Me.MainGainEQ2.Location = New Point(106, 68)
        Me.MainGainEQ2.Name = "MainGainEQ2"
        Me.MainGainEQ2.Size = New Size(54, 20)
        'CenOut
        Me.CenOut.Controls.Add(Me.CenGrp)
        Me.CenOut.Name = "CenOut"
        Me.CenOut.Size = New Size(1380, 655)
        Me.CenOut.TabIndex = 7
        Me.CenOut.Text = "Cen"
        Me.CenOut.UseVisualStyleBackColor = True
        'CenGrp
        Me.CenGrp.Controls.Add(Me.CenBypassEQ)
        Me.CenGrp.Controls.Add(Me.CenResetEQ)
        Me.CenGrp.Controls.Add(Me.CenPic)
        Me.CenGrp.Controls.Add(Me.GroupBox13)
        Me.CenGrp.Controls.Add(Me.CenLimGrp)
        Me.CenGrp.Controls.Add(Me.GroupBox15)
        Me.CenGrp.Location = New Point(3, 3)
        Me.CenGrp.Name = "CenGrp"
        Me.CenGrp.Size = New Size(1374, 649)
        Me.CenGrp.TabIndex = 0
        'CenBypassEQ
        Me.CenBypassEQ.Location = New Point(902, 18)
        Me.CenBypassEQ.Name = "CenBypassEQ"
        Me.CenBypassEQ.Size = New Size(96, 25)
        Me.CenBypassEQ.TabIndex = 0
        Me.CenBypassEQ.Text = "Bypass Cen EQ"
        'CenResetEQ
        Me.CenResetEQ.Location = New Point(902, 47)
        Me.CenResetEQ.Name = "CenResetEQ"
        Me.CenResetEQ.Size = New Size(96, 25)
        Me.CenResetEQ.TabIndex = 1
        Me.CenResetEQ.Text = "Reset Cen EQ"
        'CenPic
        Me.CenPic.BackColor = System.Drawing.Color.Black
        Me.CenPic.Location = New Point(6, 18)
        Me.CenPic.Name = "CenPic"
        Me.CenPic.Size = New Size(890, 375)
        Me.CenPic.TabIndex = 2
        'GroupBox13
        Me.GroupBox13.Controls.Add(Me.Label85)
        Me.GroupBox13.Controls.Add(Me.CenHpfSlope)
        Me.GroupBox13.Controls.Add(Me.Label86)
        Me.GroupBox13.Controls.Add(Me.Label87)
        Me.GroupBox13.Controls.Add(Me.CenWorkMode)
        Me.GroupBox13.Controls.Add(Me.Label88)
        Me.GroupBox13.Controls.Add(Me.Label89)
        Me.GroupBox13.Controls.Add(Me.Label90)
        Me.GroupBox13.Controls.Add(Me.CenRevVolPhase)
        Me.GroupBox13.Controls.Add(Me.CenEchoVolPhase)
        Me.GroupBox13.Controls.Add(Me.CenMicVolPhase)
        Me.GroupBox13.Controls.Add(Me.CenMusicVolPhase)
        Me.GroupBox13.Controls.Add(Me.CenEchoVolTrabar)
        Me.GroupBox13.Controls.Add(Me.CenMicVolTrabar)
        Me.GroupBox13.Controls.Add(Me.CenMusicVolTrabar)
        Me.GroupBox13.Controls.Add(Me.Label95)
        Me.GroupBox13.Controls.Add(Me.CenRevVolTrabar)
        Me.GroupBox13.Controls.Add(Me.Label99)
        Me.GroupBox13.Controls.Add(Me.Label100)
        Me.GroupBox13.Controls.Add(Me.Label101)
        Me.GroupBox13.Controls.Add(Me.CenMute)
        Me.GroupBox13.Controls.Add(Me.CenDelay)
        Me.GroupBox13.Controls.Add(Me.CenHpf)
        Me.GroupBox13.Controls.Add(Me.CenMusicVolLable)
        Me.GroupBox13.Controls.Add(Me.CenMicVolLable)
        Me.GroupBox13.Controls.Add(Me.CenEchoVolLable)
        Me.GroupBox13.Controls.Add(Me.CenRevVolLable)
        Me.GroupBox13.Location = New Point(478, 399)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New Size(490, 216)
        Me.GroupBox13.TabIndex = 3
        'Label85
        Me.Label85.AutoSize = True
        Me.Label85.Location = New Point(6, 154)
        Me.Label85.Name = "Label85"
        Me.Label85.Text = "HpfSlope"
        'CenHpfSlope
        Me.CenHpfSlope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CenHpfSlope.Items.AddRange(New Object() {"12dB", "24dB"})
        Me.CenHpfSlope.Location = New Point(76, 154)
        Me.CenHpfSlope.Name = "CenHpfSlope"
        Me.CenHpfSlope.Size = New Size(100, 21)
        Me.CenHpfSlope.Tag = 1
        Me.CenHpfSlope.TabIndex = 0
        Me.CenHpfSlope.SelectedIndex = 0
        'Label86
        Me.Label86.AutoSize = True
        Me.Label86.Location = New Point(182, 154)
        Me.Label86.Name = "Label86"
        Me.Label86.Text = "Work Mode"
        'Label87
        Me.Label87.AutoSize = True
        Me.Label87.Location = New Point(6, 126)
        Me.Label87.Name = "Label87"
        Me.Label87.Text = "RevVol"
        'CenWorkMode
        Me.CenWorkMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CenWorkMode.Items.AddRange(New Object() {"唱歌", "的士高", "自动"})
        Me.CenWorkMode.Location = New Point(259, 154)
        Me.CenWorkMode.Name = "CenWorkMode"
        Me.CenWorkMode.Size = New Size(100, 21)
        Me.CenWorkMode.Tag = 2
        Me.CenWorkMode.TabIndex = 1
        Me.CenWorkMode.SelectedIndex = 0
        'Label88
        Me.Label88.AutoSize = True
        Me.Label88.Location = New Point(6, 92)
        Me.Label88.Name = "Label88"
        Me.Label88.Text = "EchoVol"
        'Label89
        Me.Label89.AutoSize = True
        Me.Label89.Location = New Point(6, 58)
        Me.Label89.Name = "Label89"
        Me.Label89.Text = "MicVol"
        'Label90
        Me.Label90.AutoSize = True
        Me.Label90.Location = New Point(6, 24)
        Me.Label90.Name = "Label90"
        Me.Label90.Text = "MusicVol"
        'CenRevVolPhase
        Me.CenRevVolPhase.Location = New Point(290, 120)
        Me.CenRevVolPhase.Name = "CenRevVolPhase"
        Me.CenRevVolPhase.Size = New Size(28, 23)
        Me.CenRevVolPhase.TabIndex = 2
        Me.CenRevVolPhase.Text = "+"
        'CenEchoVolPhase
        Me.CenEchoVolPhase.Location = New Point(290, 86)
        Me.CenEchoVolPhase.Name = "CenEchoVolPhase"
        Me.CenEchoVolPhase.Size = New Size(28, 23)
        Me.CenEchoVolPhase.TabIndex = 3
        Me.CenEchoVolPhase.Text = "+"
        'CenMicVolPhase
        Me.CenMicVolPhase.Location = New Point(290, 52)
        Me.CenMicVolPhase.Name = "CenMicVolPhase"
        Me.CenMicVolPhase.Size = New Size(28, 23)
        Me.CenMicVolPhase.TabIndex = 4
        Me.CenMicVolPhase.Text = "+"
        'CenMusicVolPhase
        Me.CenMusicVolPhase.Location = New Point(290, 18)
        Me.CenMusicVolPhase.Name = "CenMusicVolPhase"
        Me.CenMusicVolPhase.Size = New Size(28, 23)
        Me.CenMusicVolPhase.TabIndex = 5
        Me.CenMusicVolPhase.Text = "+"
        'CenEchoVolTrabar
        Me.CenEchoVolTrabar.Location = New Point(80, 86)
        Me.CenEchoVolTrabar.Maximum = 200
        Me.CenEchoVolTrabar.AutoSize = False
        Me.CenEchoVolTrabar.Name = "CenEchoVolTrabar"
        Me.CenEchoVolTrabar.Size = New Size(150, 30)
        Me.CenEchoVolTrabar.TabIndex = 6
        'CenMicVolTrabar
        Me.CenMicVolTrabar.Location = New Point(80, 52)
        Me.CenMicVolTrabar.Maximum = 200
        Me.CenMicVolTrabar.AutoSize = False
        Me.CenMicVolTrabar.Name = "CenMicVolTrabar"
        Me.CenMicVolTrabar.Size = New Size(150, 30)
        Me.CenMicVolTrabar.TabIndex = 7
        'CenMusicVolTrabar
        Me.CenMusicVolTrabar.Location = New Point(80, 18)
        Me.CenMusicVolTrabar.Maximum = 200
        Me.CenMusicVolTrabar.AutoSize = False
        Me.CenMusicVolTrabar.Name = "CenMusicVolTrabar"
        Me.CenMusicVolTrabar.Size = New Size(150, 30)
        Me.CenMusicVolTrabar.TabIndex = 8
        'Label95
        Me.Label95.AutoSize = True
        Me.Label95.Location = New Point(365, 154)
        Me.Label95.Name = "Label95"
        Me.Label95.Text = "Vol Mixer"
        'CenRevVolTrabar
        Me.CenRevVolTrabar.Location = New Point(80, 120)
        Me.CenRevVolTrabar.Maximum = 200
        Me.CenRevVolTrabar.AutoSize = False
        Me.CenRevVolTrabar.Name = "CenRevVolTrabar"
        Me.CenRevVolTrabar.Size = New Size(150, 30)
        Me.CenRevVolTrabar.TabIndex = 9
        'Label99
        Me.Label99.AutoSize = True
        Me.Label99.Location = New Point(442, 154)
        Me.Label99.Name = "Label99"
        Me.Label99.Text = "Mute"
        'Label100
        Me.Label100.AutoSize = True
        Me.Label100.Location = New Point(6, 181)
        Me.Label100.Name = "Label100"
        Me.Label100.Text = "Delay"
        'Label101
        Me.Label101.AutoSize = True
        Me.Label101.Location = New Point(55, 181)
        Me.Label101.Name = "Label101"
        Me.Label101.Text = "HpfFreq"
        'CenMute
        Me.CenMute.Location = New Point(118, 181)
        Me.CenMute.Name = "CenMute"
        Me.CenMute.Size = New Size(48, 23)
        Me.CenMute.TabIndex = 10
        Me.CenMute.Text = "Mute"
        'CenDelay
        Me.CenDelay.Location = New Point(172, 181)
        Me.CenDelay.Name = "CenDelay"
        Me.CenDelay.Size = New Size(72, 21)
        Me.CenDelay.TabIndex = 11
        'CenHpf
        Me.CenHpf.Items.AddRange(New Object() {"309Hz", "303Hz", "297Hz", "292Hz", "286Hz", "281Hz", "275Hz", "270Hz", "265Hz", "260Hz", "255Hz", "250Hz", "245Hz", "241Hz", "236Hz", "231Hz", "227Hz", "223Hz", "218Hz", "214Hz", "210Hz", "206Hz", "202Hz", "198Hz", "195Hz", "191Hz", "187Hz", "184Hz", "180Hz", "177Hz", "173Hz", "170Hz", "167Hz", "164Hz", "161Hz", "157Hz", "154Hz", "152Hz", "149Hz", "146Hz", "143Hz", "140Hz", "138Hz", "135Hz", "132Hz", "130Hz", "127Hz", "125Hz", "123Hz", "120Hz", "118Hz", "116Hz", "114Hz", "111Hz", "109Hz", "107Hz", "105Hz", "103Hz", "101Hz", "99Hz", "97Hz", "95Hz", "94Hz", "91.9Hz", "90.1Hz", "88.4Hz", "86.7Hz", "85Hz", "83.4Hz", "81.8Hz", "80.3Hz", "78.7Hz", "77.2Hz", "75.8Hz", "74.3Hz", "72.9Hz", "71.5Hz", "70.2Hz", "68.8Hz", "67.5Hz", "66.2Hz", "65Hz", "63.7Hz", "62.5Hz", "61.3Hz", "60.1Hz", "59Hz", "57.9Hz", "56.8Hz", "55.7Hz", "54.6Hz", "53.6Hz", "52.6Hz", "51.6Hz", "50.6Hz", "49.6Hz", "48.7Hz", "47.7Hz", "46.8Hz", "45.9Hz", "45.1Hz", "44.2Hz", "43.4Hz", "42.5Hz", "41.7Hz", "40.9Hz", "40.1Hz", "39.4Hz", "38.6Hz", "37.9Hz", "37.2Hz", "36.5Hz", "35.8Hz", "35.1Hz", "34.4Hz", "33.8Hz", "33.1Hz", "32.5Hz", "31.9Hz", "31.3Hz", "30.7Hz", "30.1Hz", "29.5Hz", "28.9Hz", "28.4Hz", "27.8Hz", "27.3Hz", "26.8Hz", "26.3Hz", "25.8Hz", "25.3Hz", "24.8Hz", "24.3Hz", "23.9Hz", "23.4Hz", "23Hz", "22.5Hz", "22.1Hz", "21.7Hz", "21.3Hz", "20.9Hz", "20.5Hz", "20.1Hz", "19.7Hz"})
        Me.CenHpf.Location = New Point(250, 181)
        Me.CenHpf.Name = "CenHpf"
        Me.CenHpf.Size = New Size(72, 21)
        Me.CenHpf.Tag = 0
        Me.CenHpf.TabIndex = 12
        Me.CenHpf.SelectedIndex = 143
        'CenMusicVolLable
        Me.CenMusicVolLable.Location = New Point(236, 18)
        Me.CenMusicVolLable.Name = "CenMusicVolLable"
        Me.CenMusicVolLable.Size = New Size(48, 21)
        Me.CenMusicVolLable.TabIndex = 13
        Me.CenMusicVolLable.Text = "0"
        'CenMicVolLable
        Me.CenMicVolLable.Location = New Point(236, 52)
        Me.CenMicVolLable.Name = "CenMicVolLable"
        Me.CenMicVolLable.Size = New Size(48, 21)
        Me.CenMicVolLable.TabIndex = 14
        Me.CenMicVolLable.Text = "0"
        'CenEchoVolLable
        Me.CenEchoVolLable.Location = New Point(236, 86)
        Me.CenEchoVolLable.Name = "CenEchoVolLable"
        Me.CenEchoVolLable.Size = New Size(48, 21)
        Me.CenEchoVolLable.TabIndex = 15
        Me.CenEchoVolLable.Text = "0"
        'CenRevVolLable
        Me.CenRevVolLable.Location = New Point(236, 120)
        Me.CenRevVolLable.Name = "CenRevVolLable"
        Me.CenRevVolLable.Size = New Size(48, 21)
        Me.CenRevVolLable.TabIndex = 16
        Me.CenRevVolLable.Text = "0"
        'CenLimGrp
        Me.CenLimGrp.Controls.Add(Me.CenLimiterPic)
        Me.CenLimGrp.Controls.Add(Me.Label102)
        Me.CenLimGrp.Controls.Add(Me.Label103)
        Me.CenLimGrp.Controls.Add(Me.Label104)
        Me.CenLimGrp.Controls.Add(Me.Label105)
        Me.CenLimGrp.Controls.Add(Me.Label106)
        Me.CenLimGrp.Controls.Add(Me.Label107)
        Me.CenLimGrp.Controls.Add(Me.CenKneeGain)
        Me.CenLimGrp.Controls.Add(Me.CenRatio)
        Me.CenLimGrp.Controls.Add(Me.CenThrehold)
        Me.CenLimGrp.Controls.Add(Me.CenDecayTime)
        Me.CenLimGrp.Controls.Add(Me.CenAttTime)
        Me.CenLimGrp.Location = New Point(1004, 18)
        Me.CenLimGrp.Name = "CenLimGrp"
        Me.CenLimGrp.Size = New Size(286, 176)
        Me.CenLimGrp.TabIndex = 4
        'CenLimiterPic
        Me.CenLimiterPic.BackColor = System.Drawing.Color.Black
        Me.CenLimiterPic.Location = New Point(6, 18)
        Me.CenLimiterPic.Name = "CenLimiterPic"
        Me.CenLimiterPic.Size = New Size(140, 125)
        Me.CenLimiterPic.TabIndex = 0
        'Label102
        Me.Label102.AutoSize = True
        Me.Label102.Location = New Point(152, 125)
        Me.Label102.Name = "Label102"
        Me.Label102.Text = "KneeGain"
        'Label103
        Me.Label103.AutoSize = True
        Me.Label103.Location = New Point(152, 99)
        Me.Label103.Name = "Label103"
        Me.Label103.Text = "Ratio"
        'Label104
        Me.Label104.AutoSize = True
        Me.Label104.Location = New Point(152, 73)
        Me.Label104.Name = "Label104"
        Me.Label104.Text = "Release"
        'Label105
        Me.Label105.AutoSize = True
        Me.Label105.Location = New Point(152, 21)
        Me.Label105.Name = "Label105"
        Me.Label105.Text = "Threshold"
        'Label106
        Me.Label106.AutoSize = True
        Me.Label106.Location = New Point(152, 47)
        Me.Label106.Name = "Label106"
        Me.Label106.Text = "Attack"
        'Label107
        Me.Label107.AutoSize = True
        Me.Label107.Location = New Point(6, 150)
        Me.Label107.Name = "Label107"
        Me.Label107.Text = "Limiter"
        'CenKneeGain
        Me.CenKneeGain.Items.AddRange(New Object() {"10.0dB", "9.9dB", "9.8dB", "9.7dB", "9.6dB", "9.5dB", "9.4dB", "9.3dB", "9.2dB", "9.1dB", "9.0dB", "8.9dB", "8.8dB", "8.7dB", "8.6dB", "8.5dB", "8.4dB", "8.3dB", "8.2dB", "8.1dB", "8.0dB", "7.9dB", "7.8dB", "7.7dB", "7.6dB", "7.5dB", "7.4dB", "7.3dB", "7.2dB", "7.1dB", "7.0dB", "6.9dB", "6.8dB", "6.7dB", "6.6dB", "6.5dB", "6.4dB", "6.3dB", "6.2dB", "6.1dB", "6.0dB", "5.9dB", "5.8dB", "5.7dB", "5.6dB", "5.5dB", "5.4dB", "5.3dB", "5.2dB", "5.1dB", "5.0dB", "4.9dB", "4.8dB", "4.7dB", "4.6dB", "4.5dB", "4.4dB", "4.3dB", "4.2dB", "4.1dB", "4.0dB", "3.9dB", "3.8dB", "3.7dB", "3.6dB", "3.5dB", "3.4dB", "3.3dB", "3.2dB", "3.1dB", "3.0dB", "2.9dB", "2.8dB", "2.7dB", "2.6dB", "2.5dB", "2.4dB", "2.3dB", "2.2dB", "2.1dB", "2.0dB", "1.9dB", "1.8dB", "1.7dB", "1.6dB", "1.5dB", "1.4dB", "1.3dB", "1.2dB", "1.1dB", "1.0dB", "0.9dB", "0.8dB", "0.7dB", "0.6dB", "0.5dB", "0.4dB", "0.3dB", "0.2dB"})
        Me.CenKneeGain.Location = New Point(222, 122)
        Me.CenKneeGain.Name = "CenKneeGain"
        Me.CenKneeGain.Size = New Size(58, 21)
        Me.CenKneeGain.Tag = 4
        Me.CenKneeGain.TabIndex = 4
        Me.CenKneeGain.SelectedIndex = 90
        'CenRatio
        Me.CenRatio.Items.AddRange(New Object() {"100:1", "30:1", "26:1", "24:1", "22:1", "20:1", "19:1", "18:1", "17:1", "16:1", "15:1", "14:1", "13:1", "12:1", "11.4:1", "10.8:1", "10.2:1", "9.6:1", "9:1", "8.4:1", "8:1", "7.6:1", "7.2:1", "6.8:1", "6.4:1", "6:1", "5.6:1", "5.2:1", "4.8:1", "4.4:1", "4:1", "3.6:1", "3.2:1", "2.8:1", "2.4:1", "2:1", "1.8:1", "1.6:1", "1.4:1", "1.2:1", "1:1"})
        Me.CenRatio.Location = New Point(222, 96)
        Me.CenRatio.Name = "CenRatio"
        Me.CenRatio.Size = New Size(58, 21)
        Me.CenRatio.Tag = 3
        Me.CenRatio.TabIndex = 3
        Me.CenRatio.SelectedIndex = 30
        'CenThrehold
        Me.CenThrehold.Items.AddRange(New Object() {"14dB", "13dB", "12dB", "11dB", "10dB", "9dB", "8dB", "7dB", "6dB", "5dB", "4dB", "3dB", "2dB", "1dB", "0dB", "-1dB", "-2dB", "-3dB", "-4dB", "-5dB", "-6dB", "-7dB", "-8dB", "-9dB", "-10dB", "-11dB", "-12dB", "-13dB", "-14dB", "-15dB", "-16dB", "-17dB", "-18dB", "-19dB", "-20dB"})
        Me.CenThrehold.Location = New Point(222, 18)
        Me.CenThrehold.Name = "CenThrehold"
        Me.CenThrehold.Size = New Size(58, 21)
        Me.CenThrehold.Tag = 0
        Me.CenThrehold.TabIndex = 0
        Me.CenThrehold.SelectedIndex = 14
        'CenDecayTime
        Me.CenDecayTime.Items.AddRange(New Object() {"32s", "24s", "16s", "12s", "8s", "6s", "4s", "2s"})
        Me.CenDecayTime.Location = New Point(222, 70)
        Me.CenDecayTime.Name = "CenDecayTime"
        Me.CenDecayTime.Size = New Size(58, 21)
        Me.CenDecayTime.Tag = 2
        Me.CenDecayTime.TabIndex = 2
        Me.CenDecayTime.SelectedIndex = 4
        'CenAttTime
        Me.CenAttTime.Items.AddRange(New Object() {"90ms", "64ms", "45ms", "32ms", "23ms", "16ms", "11ms", "8ms", "5.7ms", "4ms", "2.8ms", "2ms", "1.4ms", "1ms", "0.7ms", "0.5ms"})
        Me.CenAttTime.Location = New Point(222, 44)
        Me.CenAttTime.Name = "CenAttTime"
        Me.CenAttTime.Size = New Size(58, 21)
        Me.CenAttTime.Tag = 1
        Me.CenAttTime.TabIndex = 1
        Me.CenAttTime.SelectedIndex = 8
        'GroupBox15
        Me.GroupBox15.Controls.Add(Me.CenBypassEQ7)
        Me.GroupBox15.Controls.Add(Me.CenBypassEQ6)
        Me.GroupBox15.Controls.Add(Me.CenBypassEQ5)
        Me.GroupBox15.Controls.Add(Me.CenBypassEQ4)
        Me.GroupBox15.Controls.Add(Me.CenBypassEQ3)
        Me.GroupBox15.Controls.Add(Me.CenBypassEQ2)
        Me.GroupBox15.Controls.Add(Me.CenBypassEQ1)
        Me.GroupBox15.Controls.Add(Me.Label108)
        Me.GroupBox15.Controls.Add(Me.Label109)
        Me.GroupBox15.Controls.Add(Me.Label111)
        Me.GroupBox15.Controls.Add(Me.Label113)
        Me.GroupBox15.Controls.Add(Me.Label114)
        Me.GroupBox15.Controls.Add(Me.Label115)
        Me.GroupBox15.Controls.Add(Me.Label116)
        Me.GroupBox15.Controls.Add(Me.CenEQ)
        Me.GroupBox15.Controls.Add(Me.CenFreqEQ1)
        Me.GroupBox15.Controls.Add(Me.CenFreqEQ2)
        Me.GroupBox15.Controls.Add(Me.CenTypeEQ1)
        Me.GroupBox15.Controls.Add(Me.CenTypeEQ7)
        Me.GroupBox15.Controls.Add(Me.CenTypeEQ5)
        Me.GroupBox15.Controls.Add(Me.CenTypeEQ6)
        Me.GroupBox15.Controls.Add(Me.CenTypeEQ4)
        Me.GroupBox15.Controls.Add(Me.CenQEQ7)
        Me.GroupBox15.Controls.Add(Me.CenQEQ5)
        Me.GroupBox15.Controls.Add(Me.CenGainEQ1)
        Me.GroupBox15.Controls.Add(Me.CenGainEQ7)
        Me.GroupBox15.Controls.Add(Me.CenGainEQ5)
        Me.GroupBox15.Controls.Add(Me.CenFreqEQ7)
        Me.GroupBox15.Controls.Add(Me.CenFreqEQ5)
        Me.GroupBox15.Controls.Add(Me.CenQEQ6)
        Me.GroupBox15.Controls.Add(Me.CenFreqEQ3)
        Me.GroupBox15.Controls.Add(Me.CenQEQ4)
        Me.GroupBox15.Controls.Add(Me.CenFreqEQ6)
        Me.GroupBox15.Controls.Add(Me.CenQEQ1)
        Me.GroupBox15.Controls.Add(Me.CenFreqEQ4)
        Me.GroupBox15.Controls.Add(Me.CenQEQ3)
        Me.GroupBox15.Controls.Add(Me.CenGainEQ6)
        Me.GroupBox15.Controls.Add(Me.CenGainEQ4)
        Me.GroupBox15.Controls.Add(Me.CenTypeEQ3)
        Me.GroupBox15.Controls.Add(Me.CenTypeEQ2)
        Me.GroupBox15.Controls.Add(Me.Label118)
        Me.GroupBox15.Controls.Add(Me.Label165)
        Me.GroupBox15.Controls.Add(Me.Label166)
        Me.GroupBox15.Controls.Add(Me.Label167)
        Me.GroupBox15.Controls.Add(Me.CenQEQ2)
        Me.GroupBox15.Controls.Add(Me.Label168)
        Me.GroupBox15.Controls.Add(Me.CenGainEQ3)
        Me.GroupBox15.Controls.Add(Me.CenGainEQ2)
        Me.GroupBox15.Location = New Point(6, 399)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New Size(466, 188)
        Me.GroupBox15.TabIndex = 5
        'CenBypassEQ7
        Me.CenBypassEQ7.Location = New Point(396, 143)
        Me.CenBypassEQ7.Name = "CenBypassEQ7"
        Me.CenBypassEQ7.Size = New Size(54, 20)
        Me.CenBypassEQ7.Text = "直通"
        'CenBypassEQ6
        Me.CenBypassEQ6.Location = New Point(338, 143)
        Me.CenBypassEQ6.Name = "CenBypassEQ6"
        Me.CenBypassEQ6.Size = New Size(54, 20)
        Me.CenBypassEQ6.Text = "直通"
        'CenBypassEQ5
        Me.CenBypassEQ5.Location = New Point(280, 143)
        Me.CenBypassEQ5.Name = "CenBypassEQ5"
        Me.CenBypassEQ5.Size = New Size(54, 20)
        Me.CenBypassEQ5.Text = "直通"
        'CenBypassEQ4
        Me.CenBypassEQ4.Location = New Point(222, 143)
        Me.CenBypassEQ4.Name = "CenBypassEQ4"
        Me.CenBypassEQ4.Size = New Size(54, 20)
        Me.CenBypassEQ4.Text = "直通"
        'CenBypassEQ3
        Me.CenBypassEQ3.Location = New Point(164, 143)
        Me.CenBypassEQ3.Name = "CenBypassEQ3"
        Me.CenBypassEQ3.Size = New Size(54, 20)
        Me.CenBypassEQ3.Text = "直通"
        'CenBypassEQ2
        Me.CenBypassEQ2.Location = New Point(106, 143)
        Me.CenBypassEQ2.Name = "CenBypassEQ2"
        Me.CenBypassEQ2.Size = New Size(54, 20)
        Me.CenBypassEQ2.Text = "直通"
        'CenBypassEQ1
        Me.CenBypassEQ1.Location = New Point(48, 143)
        Me.CenBypassEQ1.Name = "CenBypassEQ1"
        Me.CenBypassEQ1.Size = New Size(54, 20)
        Me.CenBypassEQ1.Text = "直通"
        'Label108
        Me.Label108.AutoSize = True
        Me.Label108.Location = New Point(68, 18)
        Me.Label108.Name = "Label108"
        Me.Label108.Text = "1"
        'Label109
        Me.Label109.AutoSize = True
        Me.Label109.Location = New Point(126, 18)
        Me.Label109.Name = "Label109"
        Me.Label109.Text = "2"
        'Label111
        Me.Label111.AutoSize = True
        Me.Label111.Location = New Point(184, 18)
        Me.Label111.Name = "Label111"
        Me.Label111.Text = "3"
        'Label113
        Me.Label113.AutoSize = True
        Me.Label113.Location = New Point(242, 18)
        Me.Label113.Name = "Label113"
        Me.Label113.Text = "4"
        'Label114
        Me.Label114.AutoSize = True
        Me.Label114.Location = New Point(300, 18)
        Me.Label114.Name = "Label114"
        Me.Label114.Text = "5"
        'Label115
        Me.Label115.AutoSize = True
        Me.Label115.Location = New Point(358, 18)
        Me.Label115.Name = "Label115"
        Me.Label115.Text = "6"
        'Label116
        Me.Label116.AutoSize = True
        Me.Label116.Location = New Point(416, 18)
        Me.Label116.Name = "Label116"
        Me.Label116.Text = "7"
        'CenEQ
        Me.CenEQ.AutoSize = True
        Me.CenEQ.Location = New Point(6, 18)
        Me.CenEQ.Name = "CenEQ"
        Me.CenEQ.Text = "EQ"
        'CenFreqEQ1
        Me.CenFreqEQ1.Location = New Point(48, 43)
        Me.CenFreqEQ1.Name = "CenFreqEQ1"
        Me.CenFreqEQ1.Size = New Size(54, 20)
        'CenFreqEQ2
        Me.CenFreqEQ2.Location = New Point(106, 43)
        Me.CenFreqEQ2.Name = "CenFreqEQ2"
        Me.CenFreqEQ2.Size = New Size(54, 20)
        'CenTypeEQ1
        Me.CenTypeEQ1.Location = New Point(48, 118)
        Me.CenTypeEQ1.Name = "CenTypeEQ1"
        Me.CenTypeEQ1.Size = New Size(54, 20)
        'CenTypeEQ7
        Me.CenTypeEQ7.Location = New Point(396, 118)
        Me.CenTypeEQ7.Name = "CenTypeEQ7"
        Me.CenTypeEQ7.Size = New Size(54, 20)
        'CenTypeEQ5
        Me.CenTypeEQ5.Location = New Point(280, 118)
        Me.CenTypeEQ5.Name = "CenTypeEQ5"
        Me.CenTypeEQ5.Size = New Size(54, 20)
        'CenTypeEQ6
        Me.CenTypeEQ6.Location = New Point(338, 118)
        Me.CenTypeEQ6.Name = "CenTypeEQ6"
        Me.CenTypeEQ6.Size = New Size(54, 20)
        'CenTypeEQ4
        Me.CenTypeEQ4.Location = New Point(222, 118)
        Me.CenTypeEQ4.Name = "CenTypeEQ4"
        Me.CenTypeEQ4.Size = New Size(54, 20)
        'CenQEQ7
        Me.CenQEQ7.Location = New Point(396, 93)
        Me.CenQEQ7.Name = "CenQEQ7"
        Me.CenQEQ7.Size = New Size(54, 20)
        'CenQEQ5
        Me.CenQEQ5.Location = New Point(280, 93)
        Me.CenQEQ5.Name = "CenQEQ5"
        Me.CenQEQ5.Size = New Size(54, 20)
        'CenGainEQ1
        Me.CenGainEQ1.Location = New Point(48, 68)
        Me.CenGainEQ1.Name = "CenGainEQ1"
        Me.CenGainEQ1.Size = New Size(54, 20)
        'CenGainEQ7
        Me.CenGainEQ7.Location = New Point(396, 68)
        Me.CenGainEQ7.Name = "CenGainEQ7"
        Me.CenGainEQ7.Size = New Size(54, 20)
        'CenGainEQ5
        Me.CenGainEQ5.Location = New Point(280, 68)
        Me.CenGainEQ5.Name = "CenGainEQ5"
        Me.CenGainEQ5.Size = New Size(54, 20)
        'CenFreqEQ7
        Me.CenFreqEQ7.Location = New Point(396, 43)
        Me.CenFreqEQ7.Name = "CenFreqEQ7"
        Me.CenFreqEQ7.Size = New Size(54, 20)
        'CenFreqEQ5
        Me.CenFreqEQ5.Location = New Point(280, 43)
        Me.CenFreqEQ5.Name = "CenFreqEQ5"
        Me.CenFreqEQ5.Size = New Size(54, 20)
        'CenQEQ6
        Me.CenQEQ6.Location = New Point(338, 93)
        Me.CenQEQ6.Name = "CenQEQ6"
        Me.CenQEQ6.Size = New Size(54, 20)
        'CenFreqEQ3
        Me.CenFreqEQ3.Location = New Point(164, 43)
        Me.CenFreqEQ3.Name = "CenFreqEQ3"
        Me.CenFreqEQ3.Size = New Size(54, 20)
        'CenQEQ4
        Me.CenQEQ4.Location = New Point(222, 93)
        Me.CenQEQ4.Name = "CenQEQ4"
        Me.CenQEQ4.Size = New Size(54, 20)
        'CenFreqEQ6
        Me.CenFreqEQ6.Location = New Point(338, 43)
        Me.CenFreqEQ6.Name = "CenFreqEQ6"
        Me.CenFreqEQ6.Size = New Size(54, 20)
        'CenQEQ1
        Me.CenQEQ1.Location = New Point(48, 93)
        Me.CenQEQ1.Name = "CenQEQ1"
        Me.CenQEQ1.Size = New Size(54, 20)
        'CenFreqEQ4
        Me.CenFreqEQ4.Location = New Point(222, 43)
        Me.CenFreqEQ4.Name = "CenFreqEQ4"
        Me.CenFreqEQ4.Size = New Size(54, 20)
        'CenQEQ3
        Me.CenQEQ3.Location = New Point(164, 93)
        Me.CenQEQ3.Name = "CenQEQ3"
        Me.CenQEQ3.Size = New Size(54, 20)
        'CenGainEQ6
        Me.CenGainEQ6.Location = New Point(338, 68)
        Me.CenGainEQ6.Name = "CenGainEQ6"
        Me.CenGainEQ6.Size = New Size(54, 20)
        'CenGainEQ4
        Me.CenGainEQ4.Location = New Point(222, 68)
        Me.CenGainEQ4.Name = "CenGainEQ4"
        Me.CenGainEQ4.Size = New Size(54, 20)
        'CenTypeEQ3
        Me.CenTypeEQ3.Location = New Point(164, 118)
        Me.CenTypeEQ3.Name = "CenTypeEQ3"
        Me.CenTypeEQ3.Size = New Size(54, 20)
        'CenTypeEQ2
        Me.CenTypeEQ2.Location = New Point(106, 118)
        Me.CenTypeEQ2.Name = "CenTypeEQ2"
        Me.CenTypeEQ2.Size = New Size(54, 20)
        'Label118
        Me.Label118.AutoSize = True
        Me.Label118.Location = New Point(6, 118)
        Me.Label118.Name = "Label118"
        Me.Label118.Text = "Type"
        'Label165
        Me.Label165.AutoSize = True
        Me.Label165.Location = New Point(6, 93)
        Me.Label165.Name = "Label165"
        Me.Label165.Text = "Q"
        'Label166
        Me.Label166.AutoSize = True
        Me.Label166.Location = New Point(6, 68)
        Me.Label166.Name = "Label166"
        Me.Label166.Text = "Gain"
        'Label167
        Me.Label167.AutoSize = True
        Me.Label167.Location = New Point(6, 43)
        Me.Label167.Name = "Label167"
        Me.Label167.Text = "Freq"
        'CenQEQ2
        Me.CenQEQ2.Location = New Point(106, 93)
        Me.CenQEQ2.Name = "CenQEQ2"
        Me.CenQEQ2.Size = New Size(54, 20)
        'Label168
        Me.Label168.AutoSize = True
        Me.Label168.Location = New Point(454, 168)
        Me.Label168.Name = "Label168"
        'CenGainEQ3
        Me.CenGainEQ3.Location = New Point(164, 68)
        Me.CenGainEQ3.Name = "CenGainEQ3"
        Me.CenGainEQ3.Size = New Size(54, 20)
        'CenGainEQ2
        Me.CenGainEQ2.Location = New Point(106, 68)
        Me.CenGainEQ2.Name = "CenGainEQ2"
        Me.CenGainEQ2.Size = New Size(54, 20)
        'SubOut
        Me.SubOut.Controls.Add(Me.SubGrp)
        Me.SubOut.Name = "SubOut"
        Me.SubOut.Size = New Size(1380, 655)
        Me.SubOut.TabIndex = 8
        Me.SubOut.Text = "Sub"
        Me.SubOut.UseVisualStyleBackColor = True
        'SubGrp
        Me.SubGrp.Controls.Add(Me.SubBypassEQ)
        Me.SubGrp.Controls.Add(Me.SubResetEQ1)
        Me.SubGrp.Controls.Add(Me.SubPic)
        Me.SubGrp.Controls.Add(Me.GroupBox17)
        Me.SubGrp.Controls.Add(Me.SubLimGrp)
        Me.SubGrp.Controls.Add(Me.GroupBox19)
        Me.SubGrp.Location = New Point(3, 3)
        Me.SubGrp.Name = "SubGrp"
        Me.SubGrp.Size = New Size(1374, 649)
        Me.SubGrp.TabIndex = 0
        'SubBypassEQ
        Me.SubBypassEQ.Location = New Point(902, 18)
        Me.SubBypassEQ.Name = "SubBypassEQ"
        Me.SubBypassEQ.Size = New Size(96, 25)
        Me.SubBypassEQ.TabIndex = 0
        Me.SubBypassEQ.Text = "Bypass Sub EQ"
        'SubResetEQ1
        Me.SubResetEQ1.Location = New Point(902, 47)
        Me.SubResetEQ1.Name = "SubResetEQ1"
        Me.SubResetEQ1.Size = New Size(96, 25)
        Me.SubResetEQ1.TabIndex = 1
        Me.SubResetEQ1.Text = "Reset Sub EQ"
        'SubPic
        Me.SubPic.BackColor = System.Drawing.Color.Black
        Me.SubPic.Location = New Point(6, 18)
        Me.SubPic.Name = "SubPic"
        Me.SubPic.Size = New Size(890, 375)
        Me.SubPic.TabIndex = 2
        'GroupBox17
        Me.GroupBox17.Controls.Add(Me.SubLpfQ)
        Me.GroupBox17.Controls.Add(Me.SubLpfSlope)
        Me.GroupBox17.Controls.Add(Me.SubHpfQ)
        Me.GroupBox17.Controls.Add(Me.SubHpfSlope)
        Me.GroupBox17.Controls.Add(Me.Label12)
        Me.GroupBox17.Controls.Add(Me.Label97)
        Me.GroupBox17.Controls.Add(Me.SubWorkMode)
        Me.GroupBox17.Controls.Add(Me.Label119)
        Me.GroupBox17.Controls.Add(Me.Label120)
        Me.GroupBox17.Controls.Add(Me.SubMicVolPhase)
        Me.GroupBox17.Controls.Add(Me.SubMusicVolPhase)
        Me.GroupBox17.Controls.Add(Me.Label131)
        Me.GroupBox17.Controls.Add(Me.Label133)
        Me.GroupBox17.Controls.Add(Me.SubMicVolTrabar)
        Me.GroupBox17.Controls.Add(Me.SubMusicVolTrabar)
        Me.GroupBox17.Controls.Add(Me.Label125)
        Me.GroupBox17.Controls.Add(Me.SubMute)
        Me.GroupBox17.Controls.Add(Me.SubDelay)
        Me.GroupBox17.Controls.Add(Me.Label110)
        Me.GroupBox17.Controls.Add(Me.Label98)
        Me.GroupBox17.Controls.Add(Me.Label96)
        Me.GroupBox17.Controls.Add(Me.Label135)
        Me.GroupBox17.Controls.Add(Me.SubLpf)
        Me.GroupBox17.Controls.Add(Me.SubHpf)
        Me.GroupBox17.Controls.Add(Me.SubMusicVolLable)
        Me.GroupBox17.Controls.Add(Me.SubMicVolLable)
        Me.GroupBox17.Location = New Point(362, 399)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New Size(525, 175)
        Me.GroupBox17.TabIndex = 3
        'SubLpfQ
        Me.SubLpfQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubLpfQ.Items.AddRange(New Object() {"1.5", "1.4", "1.3", "1.26", "1.19", "1.12", "1.06", "1", "0.94", "0.89", "0.84", "0.79", "0.75", "0.71", "0.67", "0.63", "0.59", "0.56", "0.53", "0.5", "0.47", "0.45", "0.42", "0.4"})
        Me.SubLpfQ.Location = New Point(6, 86)
        Me.SubLpfQ.Name = "SubLpfQ"
        Me.SubLpfQ.Size = New Size(100, 21)
        Me.SubLpfQ.Tag = 2
        Me.SubLpfQ.TabIndex = 1
        Me.SubLpfQ.SelectedIndex = 7
        'SubLpfSlope
        Me.SubLpfSlope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubLpfSlope.Items.AddRange(New Object() {"Bessel", "Butterworth", "Linkwitz-Riley", "User 12dB", "User 24dB"})
        Me.SubLpfSlope.Location = New Point(112, 86)
        Me.SubLpfSlope.Name = "SubLpfSlope"
        Me.SubLpfSlope.Size = New Size(100, 21)
        Me.SubLpfSlope.Tag = 1
        Me.SubLpfSlope.TabIndex = 1
        Me.SubLpfSlope.SelectedIndex = 1
        'SubHpfQ
        Me.SubHpfQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubHpfQ.Items.AddRange(New Object() {"1.5", "1.4", "1.3", "1.26", "1.19", "1.12", "1.06", "1", "0.94", "0.89", "0.84", "0.79", "0.75", "0.71", "0.67", "0.63", "0.59", "0.56", "0.53", "0.5", "0.47", "0.45", "0.42", "0.4"})
        Me.SubHpfQ.Location = New Point(218, 86)
        Me.SubHpfQ.Name = "SubHpfQ"
        Me.SubHpfQ.Size = New Size(100, 21)
        Me.SubHpfQ.Tag = 2
        Me.SubHpfQ.TabIndex = 0
        Me.SubHpfQ.SelectedIndex = 7
        'SubHpfSlope
        Me.SubHpfSlope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubHpfSlope.Items.AddRange(New Object() {"Bessel", "Butterworth", "Linkwitz-Riley", "User 12dB", "User 24dB"})
        Me.SubHpfSlope.Location = New Point(324, 86)
        Me.SubHpfSlope.Name = "SubHpfSlope"
        Me.SubHpfSlope.Size = New Size(100, 21)
        Me.SubHpfSlope.Tag = 1
        Me.SubHpfSlope.TabIndex = 0
        Me.SubHpfSlope.SelectedIndex = 1
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New Point(430, 86)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "LPF"
        'Label97
        Me.Label97.AutoSize = True
        Me.Label97.Location = New Point(6, 113)
        Me.Label97.Name = "Label97"
        Me.Label97.Text = "Work Mode"
        'SubWorkMode
        Me.SubWorkMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubWorkMode.Items.AddRange(New Object() {"唱歌", "的士高", "自动"})
        Me.SubWorkMode.Location = New Point(83, 113)
        Me.SubWorkMode.Name = "SubWorkMode"
        Me.SubWorkMode.Size = New Size(100, 21)
        Me.SubWorkMode.Tag = 3
        Me.SubWorkMode.TabIndex = 0
        Me.SubWorkMode.SelectedIndex = 0
        'Label119
        Me.Label119.AutoSize = True
        Me.Label119.Location = New Point(6, 58)
        Me.Label119.Name = "Label119"
        Me.Label119.Text = "MicVol"
        'Label120
        Me.Label120.AutoSize = True
        Me.Label120.Location = New Point(6, 24)
        Me.Label120.Name = "Label120"
        Me.Label120.Text = "MusicVol"
        'SubMicVolPhase
        Me.SubMicVolPhase.Location = New Point(290, 52)
        Me.SubMicVolPhase.Name = "SubMicVolPhase"
        Me.SubMicVolPhase.Size = New Size(28, 23)
        Me.SubMicVolPhase.TabIndex = 1
        Me.SubMicVolPhase.Text = "+"
        'SubMusicVolPhase
        Me.SubMusicVolPhase.Location = New Point(290, 18)
        Me.SubMusicVolPhase.Name = "SubMusicVolPhase"
        Me.SubMusicVolPhase.Size = New Size(28, 23)
        Me.SubMusicVolPhase.TabIndex = 2
        Me.SubMusicVolPhase.Text = "+"
        'Label131
        Me.Label131.AutoSize = True
        Me.Label131.Location = New Point(189, 113)
        Me.Label131.Name = "Label131"
        Me.Label131.Text = "Mute"
        'Label133
        Me.Label133.AutoSize = True
        Me.Label133.Location = New Point(231, 113)
        Me.Label133.Name = "Label133"
        Me.Label133.Text = "Delay"
        'SubMicVolTrabar
        Me.SubMicVolTrabar.Location = New Point(80, 52)
        Me.SubMicVolTrabar.Maximum = 200
        Me.SubMicVolTrabar.AutoSize = False
        Me.SubMicVolTrabar.Name = "SubMicVolTrabar"
        Me.SubMicVolTrabar.Size = New Size(150, 30)
        Me.SubMicVolTrabar.TabIndex = 3
        'SubMusicVolTrabar
        Me.SubMusicVolTrabar.Location = New Point(80, 18)
        Me.SubMusicVolTrabar.Maximum = 200
        Me.SubMusicVolTrabar.AutoSize = False
        Me.SubMusicVolTrabar.Name = "SubMusicVolTrabar"
        Me.SubMusicVolTrabar.Size = New Size(150, 30)
        Me.SubMusicVolTrabar.TabIndex = 4
        'Label125
        Me.Label125.AutoSize = True
        Me.Label125.Location = New Point(280, 113)
        Me.Label125.Name = "Label125"
        Me.Label125.Text = "Vol Mixer"
        'SubMute
        Me.SubMute.Location = New Point(357, 113)
        Me.SubMute.Name = "SubMute"
        Me.SubMute.Size = New Size(48, 23)
        Me.SubMute.TabIndex = 5
        Me.SubMute.Text = "Mute"
        'SubDelay
        Me.SubDelay.Location = New Point(411, 113)
        Me.SubDelay.Name = "SubDelay"
        Me.SubDelay.Size = New Size(72, 21)
        Me.SubDelay.TabIndex = 6
        'Label110
        Me.Label110.AutoSize = True
        Me.Label110.Location = New Point(489, 113)
        Me.Label110.Name = "Label110"
        Me.Label110.Text = "Q"
        'Label98
        Me.Label98.AutoSize = True
        Me.Label98.Location = New Point(6, 142)
        Me.Label98.Name = "Label98"
        Me.Label98.Text = "Type"
        'Label96
        Me.Label96.AutoSize = True
        Me.Label96.Location = New Point(48, 142)
        Me.Label96.Name = "Label96"
        Me.Label96.Text = "Freq"
        'Label135
        Me.Label135.AutoSize = True
        Me.Label135.Location = New Point(90, 142)
        Me.Label135.Name = "Label135"
        Me.Label135.Text = "HPF"
        'SubLpf
        Me.SubLpf.Items.AddRange(New Object() {"309Hz", "303Hz", "297Hz", "292Hz", "286Hz", "281Hz", "275Hz", "270Hz", "265Hz", "260Hz", "255Hz", "250Hz", "245Hz", "241Hz", "236Hz", "231Hz", "227Hz", "223Hz", "218Hz", "214Hz", "210Hz", "206Hz", "202Hz", "198Hz", "195Hz", "191Hz", "187Hz", "184Hz", "180Hz", "177Hz", "173Hz", "170Hz", "167Hz", "164Hz", "161Hz", "157Hz", "154Hz", "152Hz", "149Hz", "146Hz", "143Hz", "140Hz", "138Hz", "135Hz", "132Hz", "130Hz", "127Hz", "125Hz", "123Hz", "120Hz", "118Hz", "116Hz", "114Hz", "111Hz", "109Hz", "107Hz", "105Hz", "103Hz", "101Hz", "99Hz", "97Hz", "95Hz", "94Hz", "91.9Hz", "90.1Hz", "88.4Hz", "86.7Hz", "85Hz", "83.4Hz", "81.8Hz", "80.3Hz", "78.7Hz", "77.2Hz", "75.8Hz", "74.3Hz", "72.9Hz", "71.5Hz", "70.2Hz", "68.8Hz", "67.5Hz", "66.2Hz", "65Hz", "63.7Hz", "62.5Hz", "61.3Hz", "60.1Hz", "59Hz", "57.9Hz", "56.8Hz", "55.7Hz", "54.6Hz", "53.6Hz", "52.6Hz", "51.6Hz", "50.6Hz", "49.6Hz", "48.7Hz", "47.7Hz", "46.8Hz", "45.9Hz", "45.1Hz", "44.2Hz", "43.4Hz", "42.5Hz", "41.7Hz", "40.9Hz", "40.1Hz", "39.4Hz", "38.6Hz", "37.9Hz", "37.2Hz", "36.5Hz", "35.8Hz", "35.1Hz", "34.4Hz", "33.8Hz", "33.1Hz", "32.5Hz", "31.9Hz", "31.3Hz", "30.7Hz", "30.1Hz", "29.5Hz", "28.9Hz", "28.4Hz", "27.8Hz", "27.3Hz", "26.8Hz", "26.3Hz", "25.8Hz", "25.3Hz", "24.8Hz", "24.3Hz", "23.9Hz", "23.4Hz", "23Hz", "22.5Hz", "22.1Hz", "21.7Hz", "21.3Hz", "20.9Hz", "20.5Hz", "20.1Hz", "19.7Hz"})
        Me.SubLpf.Location = New Point(125, 142)
        Me.SubLpf.Name = "SubLpf"
        Me.SubLpf.Size = New Size(72, 21)
        Me.SubLpf.Tag = 0
        Me.SubLpf.TabIndex = 1
        Me.SubLpf.SelectedIndex = 0
        'SubHpf
        Me.SubHpf.Items.AddRange(New Object() {"309Hz", "303Hz", "297Hz", "292Hz", "286Hz", "281Hz", "275Hz", "270Hz", "265Hz", "260Hz", "255Hz", "250Hz", "245Hz", "241Hz", "236Hz", "231Hz", "227Hz", "223Hz", "218Hz", "214Hz", "210Hz", "206Hz", "202Hz", "198Hz", "195Hz", "191Hz", "187Hz", "184Hz", "180Hz", "177Hz", "173Hz", "170Hz", "167Hz", "164Hz", "161Hz", "157Hz", "154Hz", "152Hz", "149Hz", "146Hz", "143Hz", "140Hz", "138Hz", "135Hz", "132Hz", "130Hz", "127Hz", "125Hz", "123Hz", "120Hz", "118Hz", "116Hz", "114Hz", "111Hz", "109Hz", "107Hz", "105Hz", "103Hz", "101Hz", "99Hz", "97Hz", "95Hz", "94Hz", "91.9Hz", "90.1Hz", "88.4Hz", "86.7Hz", "85Hz", "83.4Hz", "81.8Hz", "80.3Hz", "78.7Hz", "77.2Hz", "75.8Hz", "74.3Hz", "72.9Hz", "71.5Hz", "70.2Hz", "68.8Hz", "67.5Hz", "66.2Hz", "65Hz", "63.7Hz", "62.5Hz", "61.3Hz", "60.1Hz", "59Hz", "57.9Hz", "56.8Hz", "55.7Hz", "54.6Hz", "53.6Hz", "52.6Hz", "51.6Hz", "50.6Hz", "49.6Hz", "48.7Hz", "47.7Hz", "46.8Hz", "45.9Hz", "45.1Hz", "44.2Hz", "43.4Hz", "42.5Hz", "41.7Hz", "40.9Hz", "40.1Hz", "39.4Hz", "38.6Hz", "37.9Hz", "37.2Hz", "36.5Hz", "35.8Hz", "35.1Hz", "34.4Hz", "33.8Hz", "33.1Hz", "32.5Hz", "31.9Hz", "31.3Hz", "30.7Hz", "30.1Hz", "29.5Hz", "28.9Hz", "28.4Hz", "27.8Hz", "27.3Hz", "26.8Hz", "26.3Hz", "25.8Hz", "25.3Hz", "24.8Hz", "24.3Hz", "23.9Hz", "23.4Hz", "23Hz", "22.5Hz", "22.1Hz", "21.7Hz", "21.3Hz", "20.9Hz", "20.5Hz", "20.1Hz", "19.7Hz"})
        Me.SubHpf.Location = New Point(203, 142)
        Me.SubHpf.Name = "SubHpf"
        Me.SubHpf.Size = New Size(72, 21)
        Me.SubHpf.Tag = 0
        Me.SubHpf.TabIndex = 0
        Me.SubHpf.SelectedIndex = 143
        'SubMusicVolLable
        Me.SubMusicVolLable.Location = New Point(236, 18)
        Me.SubMusicVolLable.Name = "SubMusicVolLable"
        Me.SubMusicVolLable.Size = New Size(48, 21)
        Me.SubMusicVolLable.TabIndex = 7
        Me.SubMusicVolLable.Text = "0"
        'SubMicVolLable
        Me.SubMicVolLable.Location = New Point(236, 52)
        Me.SubMicVolLable.Name = "SubMicVolLable"
        Me.SubMicVolLable.Size = New Size(48, 21)
        Me.SubMicVolLable.TabIndex = 8
        Me.SubMicVolLable.Text = "0"
        'SubLimGrp
        Me.SubLimGrp.Controls.Add(Me.SubLimiterPic)
        Me.SubLimGrp.Controls.Add(Me.Label136)
        Me.SubLimGrp.Controls.Add(Me.Label137)
        Me.SubLimGrp.Controls.Add(Me.Label138)
        Me.SubLimGrp.Controls.Add(Me.Label139)
        Me.SubLimGrp.Controls.Add(Me.Label140)
        Me.SubLimGrp.Controls.Add(Me.Label163)
        Me.SubLimGrp.Controls.Add(Me.SubKneeGain)
        Me.SubLimGrp.Controls.Add(Me.SubRatio)
        Me.SubLimGrp.Controls.Add(Me.SubThrehold)
        Me.SubLimGrp.Controls.Add(Me.SubDecayTime)
        Me.SubLimGrp.Controls.Add(Me.SubAttTime)
        Me.SubLimGrp.Location = New Point(1004, 18)
        Me.SubLimGrp.Name = "SubLimGrp"
        Me.SubLimGrp.Size = New Size(286, 176)
        Me.SubLimGrp.TabIndex = 4
        'SubLimiterPic
        Me.SubLimiterPic.BackColor = System.Drawing.Color.Black
        Me.SubLimiterPic.Location = New Point(6, 18)
        Me.SubLimiterPic.Name = "SubLimiterPic"
        Me.SubLimiterPic.Size = New Size(140, 125)
        Me.SubLimiterPic.TabIndex = 0
        'Label136
        Me.Label136.AutoSize = True
        Me.Label136.Location = New Point(152, 125)
        Me.Label136.Name = "Label136"
        Me.Label136.Text = "KneeGain"
        'Label137
        Me.Label137.AutoSize = True
        Me.Label137.Location = New Point(152, 99)
        Me.Label137.Name = "Label137"
        Me.Label137.Text = "Ratio"
        'Label138
        Me.Label138.AutoSize = True
        Me.Label138.Location = New Point(152, 73)
        Me.Label138.Name = "Label138"
        Me.Label138.Text = "Release"
        'Label139
        Me.Label139.AutoSize = True
        Me.Label139.Location = New Point(152, 21)
        Me.Label139.Name = "Label139"
        Me.Label139.Text = "Threshold"
        'Label140
        Me.Label140.AutoSize = True
        Me.Label140.Location = New Point(152, 47)
        Me.Label140.Name = "Label140"
        Me.Label140.Text = "Attack"
        'Label163
        Me.Label163.AutoSize = True
        Me.Label163.Location = New Point(6, 150)
        Me.Label163.Name = "Label163"
        Me.Label163.Text = "Limiter"
        'SubKneeGain
        Me.SubKneeGain.Items.AddRange(New Object() {"10.0dB", "9.9dB", "9.8dB", "9.7dB", "9.6dB", "9.5dB", "9.4dB", "9.3dB", "9.2dB", "9.1dB", "9.0dB", "8.9dB", "8.8dB", "8.7dB", "8.6dB", "8.5dB", "8.4dB", "8.3dB", "8.2dB", "8.1dB", "8.0dB", "7.9dB", "7.8dB", "7.7dB", "7.6dB", "7.5dB", "7.4dB", "7.3dB", "7.2dB", "7.1dB", "7.0dB", "6.9dB", "6.8dB", "6.7dB", "6.6dB", "6.5dB", "6.4dB", "6.3dB", "6.2dB", "6.1dB", "6.0dB", "5.9dB", "5.8dB", "5.7dB", "5.6dB", "5.5dB", "5.4dB", "5.3dB", "5.2dB", "5.1dB", "5.0dB", "4.9dB", "4.8dB", "4.7dB", "4.6dB", "4.5dB", "4.4dB", "4.3dB", "4.2dB", "4.1dB", "4.0dB", "3.9dB", "3.8dB", "3.7dB", "3.6dB", "3.5dB", "3.4dB", "3.3dB", "3.2dB", "3.1dB", "3.0dB", "2.9dB", "2.8dB", "2.7dB", "2.6dB", "2.5dB", "2.4dB", "2.3dB", "2.2dB", "2.1dB", "2.0dB", "1.9dB", "1.8dB", "1.7dB", "1.6dB", "1.5dB", "1.4dB", "1.3dB", "1.2dB", "1.1dB", "1.0dB", "0.9dB", "0.8dB", "0.7dB", "0.6dB", "0.5dB", "0.4dB", "0.3dB", "0.2dB"})
        Me.SubKneeGain.Location = New Point(222, 122)
        Me.SubKneeGain.Name = "SubKneeGain"
        Me.SubKneeGain.Size = New Size(58, 21)
        Me.SubKneeGain.Tag = 4
        Me.SubKneeGain.TabIndex = 4
        Me.SubKneeGain.SelectedIndex = 90
        'SubRatio
        Me.SubRatio.Items.AddRange(New Object() {"100:1", "30:1", "26:1", "24:1", "22:1", "20:1", "19:1", "18:1", "17:1", "16:1", "15:1", "14:1", "13:1", "12:1", "11.4:1", "10.8:1", "10.2:1", "9.6:1", "9:1", "8.4:1", "8:1", "7.6:1", "7.2:1", "6.8:1", "6.4:1", "6:1", "5.6:1", "5.2:1", "4.8:1", "4.4:1", "4:1", "3.6:1", "3.2:1", "2.8:1", "2.4:1", "2:1", "1.8:1", "1.6:1", "1.4:1", "1.2:1", "1:1"})
        Me.SubRatio.Location = New Point(222, 96)
        Me.SubRatio.Name = "SubRatio"
        Me.SubRatio.Size = New Size(58, 21)
        Me.SubRatio.Tag = 3
        Me.SubRatio.TabIndex = 3
        Me.SubRatio.SelectedIndex = 30
        'SubThrehold
        Me.SubThrehold.Items.AddRange(New Object() {"14dB", "13dB", "12dB", "11dB", "10dB", "9dB", "8dB", "7dB", "6dB", "5dB", "4dB", "3dB", "2dB", "1dB", "0dB", "-1dB", "-2dB", "-3dB", "-4dB", "-5dB", "-6dB", "-7dB", "-8dB", "-9dB", "-10dB", "-11dB", "-12dB", "-13dB", "-14dB", "-15dB", "-16dB", "-17dB", "-18dB", "-19dB", "-20dB"})
        Me.SubThrehold.Location = New Point(222, 18)
        Me.SubThrehold.Name = "SubThrehold"
        Me.SubThrehold.Size = New Size(58, 21)
        Me.SubThrehold.Tag = 0
        Me.SubThrehold.TabIndex = 0
        Me.SubThrehold.SelectedIndex = 14
        'SubDecayTime
        Me.SubDecayTime.Items.AddRange(New Object() {"32s", "24s", "16s", "12s", "8s", "6s", "4s", "2s"})
        Me.SubDecayTime.Location = New Point(222, 70)
        Me.SubDecayTime.Name = "SubDecayTime"
        Me.SubDecayTime.Size = New Size(58, 21)
        Me.SubDecayTime.Tag = 2
        Me.SubDecayTime.TabIndex = 2
        Me.SubDecayTime.SelectedIndex = 4
        'SubAttTime
        Me.SubAttTime.Items.AddRange(New Object() {"90ms", "64ms", "45ms", "32ms", "23ms", "16ms", "11ms", "8ms", "5.7ms", "4ms", "2.8ms", "2ms", "1.4ms", "1ms", "0.7ms", "0.5ms"})
        Me.SubAttTime.Location = New Point(222, 44)
        Me.SubAttTime.Name = "SubAttTime"
        Me.SubAttTime.Size = New Size(58, 21)
        Me.SubAttTime.Tag = 1
        Me.SubAttTime.TabIndex = 1
        Me.SubAttTime.SelectedIndex = 8
        'GroupBox19
        Me.GroupBox19.Controls.Add(Me.SubQEQ2)
        Me.GroupBox19.Controls.Add(Me.SubBypassEQ5)
        Me.GroupBox19.Controls.Add(Me.SubBypassEQ4)
        Me.GroupBox19.Controls.Add(Me.SubBypassEQ3)
        Me.GroupBox19.Controls.Add(Me.SubBypassEQ2)
        Me.GroupBox19.Controls.Add(Me.SubBypassEQ1)
        Me.GroupBox19.Controls.Add(Me.Label170)
        Me.GroupBox19.Controls.Add(Me.Label175)
        Me.GroupBox19.Controls.Add(Me.Label176)
        Me.GroupBox19.Controls.Add(Me.Label177)
        Me.GroupBox19.Controls.Add(Me.Label178)
        Me.GroupBox19.Controls.Add(Me.SubEQ)
        Me.GroupBox19.Controls.Add(Me.SubFreqEQ1)
        Me.GroupBox19.Controls.Add(Me.SubFreqEQ2)
        Me.GroupBox19.Controls.Add(Me.SubTypeEQ1)
        Me.GroupBox19.Controls.Add(Me.SubTypeEQ5)
        Me.GroupBox19.Controls.Add(Me.SubTypeEQ4)
        Me.GroupBox19.Controls.Add(Me.SubQEQ5)
        Me.GroupBox19.Controls.Add(Me.SubGainEQ1)
        Me.GroupBox19.Controls.Add(Me.SubGainEQ5)
        Me.GroupBox19.Controls.Add(Me.SubFreqEQ5)
        Me.GroupBox19.Controls.Add(Me.SubFreqEQ3)
        Me.GroupBox19.Controls.Add(Me.SubQEQ4)
        Me.GroupBox19.Controls.Add(Me.SubQEQ1)
        Me.GroupBox19.Controls.Add(Me.SubFreqEQ4)
        Me.GroupBox19.Controls.Add(Me.SubQEQ3)
        Me.GroupBox19.Controls.Add(Me.SubGainEQ4)
        Me.GroupBox19.Controls.Add(Me.SubTypeEQ3)
        Me.GroupBox19.Controls.Add(Me.SubTypeEQ2)
        Me.GroupBox19.Controls.Add(Me.Label180)
        Me.GroupBox19.Controls.Add(Me.Label181)
        Me.GroupBox19.Controls.Add(Me.Label182)
        Me.GroupBox19.Controls.Add(Me.Label188)
        Me.GroupBox19.Controls.Add(Me.Label190)
        Me.GroupBox19.Controls.Add(Me.SubGainEQ3)
        Me.GroupBox19.Controls.Add(Me.SubGainEQ2)
        Me.GroupBox19.Location = New Point(6, 399)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New Size(350, 188)
        Me.GroupBox19.TabIndex = 5
        'SubQEQ2
        Me.SubQEQ2.Location = New Point(106, 93)
        Me.SubQEQ2.Name = "SubQEQ2"
        Me.SubQEQ2.Size = New Size(54, 20)
        'SubBypassEQ5
        Me.SubBypassEQ5.Location = New Point(280, 143)
        Me.SubBypassEQ5.Name = "SubBypassEQ5"
        Me.SubBypassEQ5.Size = New Size(54, 20)
        Me.SubBypassEQ5.Text = "直通"
        'SubBypassEQ4
        Me.SubBypassEQ4.Location = New Point(222, 143)
        Me.SubBypassEQ4.Name = "SubBypassEQ4"
        Me.SubBypassEQ4.Size = New Size(54, 20)
        Me.SubBypassEQ4.Text = "直通"
        'SubBypassEQ3
        Me.SubBypassEQ3.Location = New Point(164, 143)
        Me.SubBypassEQ3.Name = "SubBypassEQ3"
        Me.SubBypassEQ3.Size = New Size(54, 20)
        Me.SubBypassEQ3.Text = "直通"
        'SubBypassEQ2
        Me.SubBypassEQ2.Location = New Point(106, 143)
        Me.SubBypassEQ2.Name = "SubBypassEQ2"
        Me.SubBypassEQ2.Size = New Size(54, 20)
        Me.SubBypassEQ2.Text = "直通"
        'SubBypassEQ1
        Me.SubBypassEQ1.Location = New Point(48, 143)
        Me.SubBypassEQ1.Name = "SubBypassEQ1"
        Me.SubBypassEQ1.Size = New Size(54, 20)
        Me.SubBypassEQ1.Text = "直通"
        'Label170
        Me.Label170.AutoSize = True
        Me.Label170.Location = New Point(68, 18)
        Me.Label170.Name = "Label170"
        Me.Label170.Text = "1"
        'Label175
        Me.Label175.AutoSize = True
        Me.Label175.Location = New Point(126, 18)
        Me.Label175.Name = "Label175"
        Me.Label175.Text = "2"
        'Label176
        Me.Label176.AutoSize = True
        Me.Label176.Location = New Point(184, 18)
        Me.Label176.Name = "Label176"
        Me.Label176.Text = "3"
        'Label177
        Me.Label177.AutoSize = True
        Me.Label177.Location = New Point(242, 18)
        Me.Label177.Name = "Label177"
        Me.Label177.Text = "4"
        'Label178
        Me.Label178.AutoSize = True
        Me.Label178.Location = New Point(300, 18)
        Me.Label178.Name = "Label178"
        Me.Label178.Text = "5"
        'SubEQ
        Me.SubEQ.AutoSize = True
        Me.SubEQ.Location = New Point(6, 18)
        Me.SubEQ.Name = "SubEQ"
        Me.SubEQ.Text = "EQ"
        'SubFreqEQ1
        Me.SubFreqEQ1.Location = New Point(48, 43)
        Me.SubFreqEQ1.Name = "SubFreqEQ1"
        Me.SubFreqEQ1.Size = New Size(54, 20)
        'SubFreqEQ2
        Me.SubFreqEQ2.Location = New Point(106, 43)
        Me.SubFreqEQ2.Name = "SubFreqEQ2"
        Me.SubFreqEQ2.Size = New Size(54, 20)
        'SubTypeEQ1
        Me.SubTypeEQ1.Location = New Point(48, 118)
        Me.SubTypeEQ1.Name = "SubTypeEQ1"
        Me.SubTypeEQ1.Size = New Size(54, 20)
        'SubTypeEQ5
        Me.SubTypeEQ5.Location = New Point(280, 118)
        Me.SubTypeEQ5.Name = "SubTypeEQ5"
        Me.SubTypeEQ5.Size = New Size(54, 20)
        'SubTypeEQ4
        Me.SubTypeEQ4.Location = New Point(222, 118)
        Me.SubTypeEQ4.Name = "SubTypeEQ4"
        Me.SubTypeEQ4.Size = New Size(54, 20)
        'SubQEQ5
        Me.SubQEQ5.Location = New Point(280, 93)
        Me.SubQEQ5.Name = "SubQEQ5"
        Me.SubQEQ5.Size = New Size(54, 20)
        'SubGainEQ1
        Me.SubGainEQ1.Location = New Point(48, 68)
        Me.SubGainEQ1.Name = "SubGainEQ1"
        Me.SubGainEQ1.Size = New Size(54, 20)
        'SubGainEQ5
        Me.SubGainEQ5.Location = New Point(280, 68)
        Me.SubGainEQ5.Name = "SubGainEQ5"
        Me.SubGainEQ5.Size = New Size(54, 20)
        'SubFreqEQ5
        Me.SubFreqEQ5.Location = New Point(280, 43)
        Me.SubFreqEQ5.Name = "SubFreqEQ5"
        Me.SubFreqEQ5.Size = New Size(54, 20)
        'SubFreqEQ3
        Me.SubFreqEQ3.Location = New Point(164, 43)
        Me.SubFreqEQ3.Name = "SubFreqEQ3"
        Me.SubFreqEQ3.Size = New Size(54, 20)
        'SubQEQ4
        Me.SubQEQ4.Location = New Point(222, 93)
        Me.SubQEQ4.Name = "SubQEQ4"
        Me.SubQEQ4.Size = New Size(54, 20)
        'SubQEQ1
        Me.SubQEQ1.Location = New Point(48, 93)
        Me.SubQEQ1.Name = "SubQEQ1"
        Me.SubQEQ1.Size = New Size(54, 20)
        'SubFreqEQ4
        Me.SubFreqEQ4.Location = New Point(222, 43)
        Me.SubFreqEQ4.Name = "SubFreqEQ4"
        Me.SubFreqEQ4.Size = New Size(54, 20)
        'SubQEQ3
        Me.SubQEQ3.Location = New Point(164, 93)
        Me.SubQEQ3.Name = "SubQEQ3"
        Me.SubQEQ3.Size = New Size(54, 20)
        'SubGainEQ4
        Me.SubGainEQ4.Location = New Point(222, 68)
        Me.SubGainEQ4.Name = "SubGainEQ4"
        Me.SubGainEQ4.Size = New Size(54, 20)
        'SubTypeEQ3
        Me.SubTypeEQ3.Location = New Point(164, 118)
        Me.SubTypeEQ3.Name = "SubTypeEQ3"
        Me.SubTypeEQ3.Size = New Size(54, 20)
        'SubTypeEQ2
        Me.SubTypeEQ2.Location = New Point(106, 118)
        Me.SubTypeEQ2.Name = "SubTypeEQ2"
        Me.SubTypeEQ2.Size = New Size(54, 20)
        'Label180
        Me.Label180.AutoSize = True
        Me.Label180.Location = New Point(6, 118)
        Me.Label180.Name = "Label180"
        Me.Label180.Text = "Type"
        'Label181
        Me.Label181.AutoSize = True
        Me.Label181.Location = New Point(6, 93)
        Me.Label181.Name = "Label181"
        Me.Label181.Text = "Q"
        'Label182
        Me.Label182.AutoSize = True
        Me.Label182.Location = New Point(6, 68)
        Me.Label182.Name = "Label182"
        Me.Label182.Text = "Gain"
        'Label188
        Me.Label188.AutoSize = True
        Me.Label188.Location = New Point(6, 43)
        Me.Label188.Name = "Label188"
        Me.Label188.Text = "Freq"
        'Label190
        Me.Label190.AutoSize = True
        Me.Label190.Location = New Point(454, 168)
        Me.Label190.Name = "Label190"
        'SubGainEQ3
        Me.SubGainEQ3.Location = New Point(164, 68)
        Me.SubGainEQ3.Name = "SubGainEQ3"
        Me.SubGainEQ3.Size = New Size(54, 20)
        'SubGainEQ2
        Me.SubGainEQ2.Location = New Point(106, 68)
        Me.SubGainEQ2.Name = "SubGainEQ2"
        Me.SubGainEQ2.Size = New Size(54, 20)
        'SurOut
        Me.SurOut.Controls.Add(Me.SurGrp)
        Me.SurOut.Name = "SurOut"
        Me.SurOut.Size = New Size(1380, 655)
        Me.SurOut.TabIndex = 9
        Me.SurOut.Text = "Sur"
        Me.SurOut.UseVisualStyleBackColor = True
        'SurGrp
        Me.SurGrp.Controls.Add(Me.SurBypassEQ)
        Me.SurGrp.Controls.Add(Me.SurResetEQ)
        Me.SurGrp.Controls.Add(Me.SurPic)
        Me.SurGrp.Controls.Add(Me.GroupBox21)
        Me.SurGrp.Controls.Add(Me.SurLimGrp)
        Me.SurGrp.Controls.Add(Me.GroupBox23)
        Me.SurGrp.Location = New Point(3, 3)
        Me.SurGrp.Name = "SurGrp"
        Me.SurGrp.Size = New Size(1374, 649)
        Me.SurGrp.TabIndex = 0
        'SurBypassEQ
        Me.SurBypassEQ.Location = New Point(902, 18)
        Me.SurBypassEQ.Name = "SurBypassEQ"
        Me.SurBypassEQ.Size = New Size(96, 25)
        Me.SurBypassEQ.TabIndex = 0
        Me.SurBypassEQ.Text = "Bypass Sur EQ"
        'SurResetEQ
        Me.SurResetEQ.Location = New Point(902, 47)
        Me.SurResetEQ.Name = "SurResetEQ"
        Me.SurResetEQ.Size = New Size(96, 25)
        Me.SurResetEQ.TabIndex = 1
        Me.SurResetEQ.Text = "Reset Sur EQ"
        'SurPic
        Me.SurPic.BackColor = System.Drawing.Color.Black
        Me.SurPic.Location = New Point(6, 18)
        Me.SurPic.Name = "SurPic"
        Me.SurPic.Size = New Size(890, 375)
        Me.SurPic.TabIndex = 2
        'GroupBox21
        Me.GroupBox21.Controls.Add(Me.Label126)
        Me.GroupBox21.Controls.Add(Me.SurHpfSlope)
        Me.GroupBox21.Controls.Add(Me.Label128)
        Me.GroupBox21.Controls.Add(Me.Label130)
        Me.GroupBox21.Controls.Add(Me.SurWorkMode)
        Me.GroupBox21.Controls.Add(Me.Label132)
        Me.GroupBox21.Controls.Add(Me.Label141)
        Me.GroupBox21.Controls.Add(Me.Label142)
        Me.GroupBox21.Controls.Add(Me.SurRevVolPhase)
        Me.GroupBox21.Controls.Add(Me.SurEchoVolPhase)
        Me.GroupBox21.Controls.Add(Me.SurMicVolPhase)
        Me.GroupBox21.Controls.Add(Me.SurMusicVolPhase)
        Me.GroupBox21.Controls.Add(Me.SurEchoVolTrabar)
        Me.GroupBox21.Controls.Add(Me.SurMicVolTrabar)
        Me.GroupBox21.Controls.Add(Me.SurMusicVolTrabar)
        Me.GroupBox21.Controls.Add(Me.Label147)
        Me.GroupBox21.Controls.Add(Me.SurRevVolTrabar)
        Me.GroupBox21.Controls.Add(Me.Label148)
        Me.GroupBox21.Controls.Add(Me.Label149)
        Me.GroupBox21.Controls.Add(Me.Label150)
        Me.GroupBox21.Controls.Add(Me.Label151)
        Me.GroupBox21.Controls.Add(Me.Label152)
        Me.GroupBox21.Controls.Add(Me.SurMuteR)
        Me.GroupBox21.Controls.Add(Me.SurMuteL)
        Me.GroupBox21.Controls.Add(Me.SurDelayR)
        Me.GroupBox21.Controls.Add(Me.SurDelayL)
        Me.GroupBox21.Controls.Add(Me.SurHpf)
        Me.GroupBox21.Controls.Add(Me.SurMusicVolLable)
        Me.GroupBox21.Controls.Add(Me.SurMicVolLable)
        Me.GroupBox21.Controls.Add(Me.SurEchoVolLable)
        Me.GroupBox21.Controls.Add(Me.SurRevVolLable)
        Me.GroupBox21.Location = New Point(478, 399)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New Size(518, 243)
        Me.GroupBox21.TabIndex = 3
        'Label126
        Me.Label126.AutoSize = True
        Me.Label126.Location = New Point(6, 154)
        Me.Label126.Name = "Label126"
        Me.Label126.Text = "HpfSlope"
        'SurHpfSlope
        Me.SurHpfSlope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SurHpfSlope.Items.AddRange(New Object() {"12dB", "24dB"})
        Me.SurHpfSlope.Location = New Point(76, 154)
        Me.SurHpfSlope.Name = "SurHpfSlope"
        Me.SurHpfSlope.Size = New Size(100, 21)
        Me.SurHpfSlope.Tag = 1
        Me.SurHpfSlope.TabIndex = 0
        Me.SurHpfSlope.SelectedIndex = 0
        'Label128
        Me.Label128.AutoSize = True
        Me.Label128.Location = New Point(182, 154)
        Me.Label128.Name = "Label128"
        Me.Label128.Text = "Work Mode"
        'Label130
        Me.Label130.AutoSize = True
        Me.Label130.Location = New Point(6, 126)
        Me.Label130.Name = "Label130"
        Me.Label130.Text = "RevVol"
        'SurWorkMode
        Me.SurWorkMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SurWorkMode.Items.AddRange(New Object() {"唱歌", "的士高", "自动"})
        Me.SurWorkMode.Location = New Point(259, 154)
        Me.SurWorkMode.Name = "SurWorkMode"
        Me.SurWorkMode.Size = New Size(100, 21)
        Me.SurWorkMode.Tag = 4
        Me.SurWorkMode.TabIndex = 1
        Me.SurWorkMode.SelectedIndex = 0
        'Label132
        Me.Label132.AutoSize = True
        Me.Label132.Location = New Point(6, 92)
        Me.Label132.Name = "Label132"
        Me.Label132.Text = "EchoVol"
        'Label141
        Me.Label141.AutoSize = True
        Me.Label141.Location = New Point(6, 58)
        Me.Label141.Name = "Label141"
        Me.Label141.Text = "MicVol"
        'Label142
        Me.Label142.AutoSize = True
        Me.Label142.Location = New Point(6, 24)
        Me.Label142.Name = "Label142"
        Me.Label142.Text = "MusicVol"
        'SurRevVolPhase
        Me.SurRevVolPhase.Location = New Point(290, 120)
        Me.SurRevVolPhase.Name = "SurRevVolPhase"
        Me.SurRevVolPhase.Size = New Size(28, 23)
        Me.SurRevVolPhase.TabIndex = 2
        Me.SurRevVolPhase.Text = "+"
        'SurEchoVolPhase
        Me.SurEchoVolPhase.Location = New Point(290, 86)
        Me.SurEchoVolPhase.Name = "SurEchoVolPhase"
        Me.SurEchoVolPhase.Size = New Size(28, 23)
        Me.SurEchoVolPhase.TabIndex = 3
        Me.SurEchoVolPhase.Text = "+"
        'SurMicVolPhase
        Me.SurMicVolPhase.Location = New Point(290, 52)
        Me.SurMicVolPhase.Name = "SurMicVolPhase"
        Me.SurMicVolPhase.Size = New Size(28, 23)
        Me.SurMicVolPhase.TabIndex = 4
        Me.SurMicVolPhase.Text = "+"
        'SurMusicVolPhase
        Me.SurMusicVolPhase.Location = New Point(290, 18)
        Me.SurMusicVolPhase.Name = "SurMusicVolPhase"
        Me.SurMusicVolPhase.Size = New Size(28, 23)
        Me.SurMusicVolPhase.TabIndex = 5
        Me.SurMusicVolPhase.Text = "+"
        'SurEchoVolTrabar
        Me.SurEchoVolTrabar.Location = New Point(80, 86)
        Me.SurEchoVolTrabar.Maximum = 200
        Me.SurEchoVolTrabar.AutoSize = False
        Me.SurEchoVolTrabar.Name = "SurEchoVolTrabar"
        Me.SurEchoVolTrabar.Size = New Size(150, 30)
        Me.SurEchoVolTrabar.TabIndex = 6
        'SurMicVolTrabar
        Me.SurMicVolTrabar.Location = New Point(80, 52)
        Me.SurMicVolTrabar.Maximum = 200
        Me.SurMicVolTrabar.AutoSize = False
        Me.SurMicVolTrabar.Name = "SurMicVolTrabar"
        Me.SurMicVolTrabar.Size = New Size(150, 30)
        Me.SurMicVolTrabar.TabIndex = 7
        'SurMusicVolTrabar
        Me.SurMusicVolTrabar.Location = New Point(80, 18)
        Me.SurMusicVolTrabar.Maximum = 200
        Me.SurMusicVolTrabar.AutoSize = False
        Me.SurMusicVolTrabar.Name = "SurMusicVolTrabar"
        Me.SurMusicVolTrabar.Size = New Size(150, 30)
        Me.SurMusicVolTrabar.TabIndex = 8
        'Label147
        Me.Label147.AutoSize = True
        Me.Label147.Location = New Point(365, 154)
        Me.Label147.Name = "Label147"
        Me.Label147.Text = "Volume Mixer"
        'SurRevVolTrabar
        Me.SurRevVolTrabar.Location = New Point(80, 120)
        Me.SurRevVolTrabar.Maximum = 200
        Me.SurRevVolTrabar.AutoSize = False
        Me.SurRevVolTrabar.Name = "SurRevVolTrabar"
        Me.SurRevVolTrabar.Size = New Size(150, 30)
        Me.SurRevVolTrabar.TabIndex = 9
        'Label148
        Me.Label148.AutoSize = True
        Me.Label148.Location = New Point(463, 154)
        Me.Label148.Name = "Label148"
        Me.Label148.Text = "Right"
        'Label149
        Me.Label149.AutoSize = True
        Me.Label149.Location = New Point(6, 181)
        Me.Label149.Name = "Label149"
        Me.Label149.Text = "DelayR"
        'Label150
        Me.Label150.AutoSize = True
        Me.Label150.Location = New Point(62, 181)
        Me.Label150.Name = "Label150"
        Me.Label150.Text = "Left"
        'Label151
        Me.Label151.AutoSize = True
        Me.Label151.Location = New Point(104, 181)
        Me.Label151.Name = "Label151"
        Me.Label151.Text = "DelayL"
        'Label152
        Me.Label152.AutoSize = True
        Me.Label152.Location = New Point(160, 181)
        Me.Label152.Name = "Label152"
        Me.Label152.Text = "HpfFreq"
        'SurMuteR
        Me.SurMuteR.Location = New Point(223, 181)
        Me.SurMuteR.Name = "SurMuteR"
        Me.SurMuteR.Size = New Size(48, 23)
        Me.SurMuteR.TabIndex = 10
        Me.SurMuteR.Text = "Mute"
        'SurMuteL
        Me.SurMuteL.Location = New Point(277, 181)
        Me.SurMuteL.Name = "SurMuteL"
        Me.SurMuteL.Size = New Size(48, 23)
        Me.SurMuteL.TabIndex = 11
        Me.SurMuteL.Text = "Mute"
        'SurDelayR
        Me.SurDelayR.Location = New Point(331, 181)
        Me.SurDelayR.Name = "SurDelayR"
        Me.SurDelayR.Size = New Size(72, 21)
        Me.SurDelayR.TabIndex = 12
        'SurDelayL
        Me.SurDelayL.Location = New Point(409, 181)
        Me.SurDelayL.Name = "SurDelayL"
        Me.SurDelayL.Size = New Size(72, 21)
        Me.SurDelayL.TabIndex = 13
        'SurHpf
        Me.SurHpf.Items.AddRange(New Object() {"309Hz", "303Hz", "297Hz", "292Hz", "286Hz", "281Hz", "275Hz", "270Hz", "265Hz", "260Hz", "255Hz", "250Hz", "245Hz", "241Hz", "236Hz", "231Hz", "227Hz", "223Hz", "218Hz", "214Hz", "210Hz", "206Hz", "202Hz", "198Hz", "195Hz", "191Hz", "187Hz", "184Hz", "180Hz", "177Hz", "173Hz", "170Hz", "167Hz", "164Hz", "161Hz", "157Hz", "154Hz", "152Hz", "149Hz", "146Hz", "143Hz", "140Hz", "138Hz", "135Hz", "132Hz", "130Hz", "127Hz", "125Hz", "123Hz", "120Hz", "118Hz", "116Hz", "114Hz", "111Hz", "109Hz", "107Hz", "105Hz", "103Hz", "101Hz", "99Hz", "97Hz", "95Hz", "94Hz", "91.9Hz", "90.1Hz", "88.4Hz", "86.7Hz", "85Hz", "83.4Hz", "81.8Hz", "80.3Hz", "78.7Hz", "77.2Hz", "75.8Hz", "74.3Hz", "72.9Hz", "71.5Hz", "70.2Hz", "68.8Hz", "67.5Hz", "66.2Hz", "65Hz", "63.7Hz", "62.5Hz", "61.3Hz", "60.1Hz", "59Hz", "57.9Hz", "56.8Hz", "55.7Hz", "54.6Hz", "53.6Hz", "52.6Hz", "51.6Hz", "50.6Hz", "49.6Hz", "48.7Hz", "47.7Hz", "46.8Hz", "45.9Hz", "45.1Hz", "44.2Hz", "43.4Hz", "42.5Hz", "41.7Hz", "40.9Hz", "40.1Hz", "39.4Hz", "38.6Hz", "37.9Hz", "37.2Hz", "36.5Hz", "35.8Hz", "35.1Hz", "34.4Hz", "33.8Hz", "33.1Hz", "32.5Hz", "31.9Hz", "31.3Hz", "30.7Hz", "30.1Hz", "29.5Hz", "28.9Hz", "28.4Hz", "27.8Hz", "27.3Hz", "26.8Hz", "26.3Hz", "25.8Hz", "25.3Hz", "24.8Hz", "24.3Hz", "23.9Hz", "23.4Hz", "23Hz", "22.5Hz", "22.1Hz", "21.7Hz", "21.3Hz", "20.9Hz", "20.5Hz", "20.1Hz", "19.7Hz"})
        Me.SurHpf.Location = New Point(6, 210)
        Me.SurHpf.Name = "SurHpf"
        Me.SurHpf.Size = New Size(72, 21)
        Me.SurHpf.Tag = 0
        Me.SurHpf.TabIndex = 14
        Me.SurHpf.SelectedIndex = 143
        'SurMusicVolLable
        Me.SurMusicVolLable.Location = New Point(236, 18)
        Me.SurMusicVolLable.Name = "SurMusicVolLable"
        Me.SurMusicVolLable.Size = New Size(48, 21)
        Me.SurMusicVolLable.TabIndex = 15
        Me.SurMusicVolLable.Text = "0"
        'SurMicVolLable
        Me.SurMicVolLable.Location = New Point(236, 52)
        Me.SurMicVolLable.Name = "SurMicVolLable"
        Me.SurMicVolLable.Size = New Size(48, 21)
        Me.SurMicVolLable.TabIndex = 16
        Me.SurMicVolLable.Text = "0"
        'SurEchoVolLable
        Me.SurEchoVolLable.Location = New Point(236, 86)
        Me.SurEchoVolLable.Name = "SurEchoVolLable"
        Me.SurEchoVolLable.Size = New Size(48, 21)
        Me.SurEchoVolLable.TabIndex = 17
        Me.SurEchoVolLable.Text = "0"
        'SurRevVolLable
        Me.SurRevVolLable.Location = New Point(236, 120)
        Me.SurRevVolLable.Name = "SurRevVolLable"
        Me.SurRevVolLable.Size = New Size(48, 21)
        Me.SurRevVolLable.TabIndex = 18
        Me.SurRevVolLable.Text = "0"
        'SurLimGrp
        Me.SurLimGrp.Controls.Add(Me.SurLimiterPic)
        Me.SurLimGrp.Controls.Add(Me.Label153)
        Me.SurLimGrp.Controls.Add(Me.Label155)
        Me.SurLimGrp.Controls.Add(Me.Label157)
        Me.SurLimGrp.Controls.Add(Me.Label158)
        Me.SurLimGrp.Controls.Add(Me.Label159)
        Me.SurLimGrp.Controls.Add(Me.Label160)
        Me.SurLimGrp.Controls.Add(Me.SurKneeGain)
        Me.SurLimGrp.Controls.Add(Me.SurRatio)
        Me.SurLimGrp.Controls.Add(Me.SurThrehold)
        Me.SurLimGrp.Controls.Add(Me.SurDecayTime)
        Me.SurLimGrp.Controls.Add(Me.SurAttTime)
        Me.SurLimGrp.Location = New Point(1004, 18)
        Me.SurLimGrp.Name = "SurLimGrp"
        Me.SurLimGrp.Size = New Size(286, 176)
        Me.SurLimGrp.TabIndex = 4
        'SurLimiterPic
        Me.SurLimiterPic.BackColor = System.Drawing.Color.Black
        Me.SurLimiterPic.Location = New Point(6, 18)
        Me.SurLimiterPic.Name = "SurLimiterPic"
        Me.SurLimiterPic.Size = New Size(140, 125)
        Me.SurLimiterPic.TabIndex = 0
        'Label153
        Me.Label153.AutoSize = True
        Me.Label153.Location = New Point(152, 125)
        Me.Label153.Name = "Label153"
        Me.Label153.Text = "KneeGain"
        'Label155
        Me.Label155.AutoSize = True
        Me.Label155.Location = New Point(152, 99)
        Me.Label155.Name = "Label155"
        Me.Label155.Text = "Ratio"
        'Label157
        Me.Label157.AutoSize = True
        Me.Label157.Location = New Point(152, 73)
        Me.Label157.Name = "Label157"
        Me.Label157.Text = "Release"
        'Label158
        Me.Label158.AutoSize = True
        Me.Label158.Location = New Point(152, 21)
        Me.Label158.Name = "Label158"
        Me.Label158.Text = "Threshold"
        'Label159
        Me.Label159.AutoSize = True
        Me.Label159.Location = New Point(152, 47)
        Me.Label159.Name = "Label159"
        Me.Label159.Text = "Attack"
        'Label160
        Me.Label160.AutoSize = True
        Me.Label160.Location = New Point(6, 150)
        Me.Label160.Name = "Label160"
        Me.Label160.Text = "Limiter"
        'SurKneeGain
        Me.SurKneeGain.Items.AddRange(New Object() {"10.0dB", "9.9dB", "9.8dB", "9.7dB", "9.6dB", "9.5dB", "9.4dB", "9.3dB", "9.2dB", "9.1dB", "9.0dB", "8.9dB", "8.8dB", "8.7dB", "8.6dB", "8.5dB", "8.4dB", "8.3dB", "8.2dB", "8.1dB", "8.0dB", "7.9dB", "7.8dB", "7.7dB", "7.6dB", "7.5dB", "7.4dB", "7.3dB", "7.2dB", "7.1dB", "7.0dB", "6.9dB", "6.8dB", "6.7dB", "6.6dB", "6.5dB", "6.4dB", "6.3dB", "6.2dB", "6.1dB", "6.0dB", "5.9dB", "5.8dB", "5.7dB", "5.6dB", "5.5dB", "5.4dB", "5.3dB", "5.2dB", "5.1dB", "5.0dB", "4.9dB", "4.8dB", "4.7dB", "4.6dB", "4.5dB", "4.4dB", "4.3dB", "4.2dB", "4.1dB", "4.0dB", "3.9dB", "3.8dB", "3.7dB", "3.6dB", "3.5dB", "3.4dB", "3.3dB", "3.2dB", "3.1dB", "3.0dB", "2.9dB", "2.8dB", "2.7dB", "2.6dB", "2.5dB", "2.4dB", "2.3dB", "2.2dB", "2.1dB", "2.0dB", "1.9dB", "1.8dB", "1.7dB", "1.6dB", "1.5dB", "1.4dB", "1.3dB", "1.2dB", "1.1dB", "1.0dB", "0.9dB", "0.8dB", "0.7dB", "0.6dB", "0.5dB", "0.4dB", "0.3dB", "0.2dB"})
        Me.SurKneeGain.Location = New Point(222, 122)
        Me.SurKneeGain.Name = "SurKneeGain"
        Me.SurKneeGain.Size = New Size(58, 21)
        Me.SurKneeGain.Tag = 4
        Me.SurKneeGain.TabIndex = 4
        Me.SurKneeGain.SelectedIndex = 90
        'SurRatio
        Me.SurRatio.Items.AddRange(New Object() {"100:1", "30:1", "26:1", "24:1", "22:1", "20:1", "19:1", "18:1", "17:1", "16:1", "15:1", "14:1", "13:1", "12:1", "11.4:1", "10.8:1", "10.2:1", "9.6:1", "9:1", "8.4:1", "8:1", "7.6:1", "7.2:1", "6.8:1", "6.4:1", "6:1", "5.6:1", "5.2:1", "4.8:1", "4.4:1", "4:1", "3.6:1", "3.2:1", "2.8:1", "2.4:1", "2:1", "1.8:1", "1.6:1", "1.4:1", "1.2:1", "1:1"})
        Me.SurRatio.Location = New Point(222, 96)
        Me.SurRatio.Name = "SurRatio"
        Me.SurRatio.Size = New Size(58, 21)
        Me.SurRatio.Tag = 3
        Me.SurRatio.TabIndex = 3
        Me.SurRatio.SelectedIndex = 30
        'SurThrehold
        Me.SurThrehold.Items.AddRange(New Object() {"14dB", "13dB", "12dB", "11dB", "10dB", "9dB", "8dB", "7dB", "6dB", "5dB", "4dB", "3dB", "2dB", "1dB", "0dB", "-1dB", "-2dB", "-3dB", "-4dB", "-5dB", "-6dB", "-7dB", "-8dB", "-9dB", "-10dB", "-11dB", "-12dB", "-13dB", "-14dB", "-15dB", "-16dB", "-17dB", "-18dB", "-19dB", "-20dB"})
        Me.SurThrehold.Location = New Point(222, 18)
        Me.SurThrehold.Name = "SurThrehold"
        Me.SurThrehold.Size = New Size(58, 21)
        Me.SurThrehold.Tag = 0
        Me.SurThrehold.TabIndex = 0
        Me.SurThrehold.SelectedIndex = 14
        'SurDecayTime
        Me.SurDecayTime.Items.AddRange(New Object() {"32s", "24s", "16s", "12s", "8s", "6s", "4s", "2s"})
        Me.SurDecayTime.Location = New Point(222, 70)
        Me.SurDecayTime.Name = "SurDecayTime"
        Me.SurDecayTime.Size = New Size(58, 21)
        Me.SurDecayTime.Tag = 2
        Me.SurDecayTime.TabIndex = 2
        Me.SurDecayTime.SelectedIndex = 4
        'SurAttTime
        Me.SurAttTime.Items.AddRange(New Object() {"90ms", "64ms", "45ms", "32ms", "23ms", "16ms", "11ms", "8ms", "5.7ms", "4ms", "2.8ms", "2ms", "1.4ms", "1ms", "0.7ms", "0.5ms"})
        Me.SurAttTime.Location = New Point(222, 44)
        Me.SurAttTime.Name = "SurAttTime"
        Me.SurAttTime.Size = New Size(58, 21)
        Me.SurAttTime.Tag = 1
        Me.SurAttTime.TabIndex = 1
        Me.SurAttTime.SelectedIndex = 8
        'GroupBox23
        Me.GroupBox23.Controls.Add(Me.SurBypassEQ7)
        Me.GroupBox23.Controls.Add(Me.SurBypassEQ6)
        Me.GroupBox23.Controls.Add(Me.SurBypassEQ5)
        Me.GroupBox23.Controls.Add(Me.SurBypassEQ4)
        Me.GroupBox23.Controls.Add(Me.SurBypassEQ3)
        Me.GroupBox23.Controls.Add(Me.SurBypassEQ2)
        Me.GroupBox23.Controls.Add(Me.SurBypassEQ1)
        Me.GroupBox23.Controls.Add(Me.Label161)
        Me.GroupBox23.Controls.Add(Me.Label162)
        Me.GroupBox23.Controls.Add(Me.Label171)
        Me.GroupBox23.Controls.Add(Me.Label172)
        Me.GroupBox23.Controls.Add(Me.Label173)
        Me.GroupBox23.Controls.Add(Me.Label174)
        Me.GroupBox23.Controls.Add(Me.Label184)
        Me.GroupBox23.Controls.Add(Me.SurEQ)
        Me.GroupBox23.Controls.Add(Me.SurFreqEQ1)
        Me.GroupBox23.Controls.Add(Me.SurFreqEQ2)
        Me.GroupBox23.Controls.Add(Me.SurTypeEQ1)
        Me.GroupBox23.Controls.Add(Me.SurTypeEQ7)
        Me.GroupBox23.Controls.Add(Me.SurTypeEQ5)
        Me.GroupBox23.Controls.Add(Me.SurTypeEQ6)
        Me.GroupBox23.Controls.Add(Me.SurTypeEQ4)
        Me.GroupBox23.Controls.Add(Me.SurQEQ7)
        Me.GroupBox23.Controls.Add(Me.SurQEQ5)
        Me.GroupBox23.Controls.Add(Me.SurGainEQ1)
        Me.GroupBox23.Controls.Add(Me.SurGainEQ7)
        Me.GroupBox23.Controls.Add(Me.SurGainEQ5)
        Me.GroupBox23.Controls.Add(Me.SurFreqEQ7)
        Me.GroupBox23.Controls.Add(Me.SurFreqEQ5)
        Me.GroupBox23.Controls.Add(Me.SurQEQ6)
        Me.GroupBox23.Controls.Add(Me.SurFreqEQ3)
        Me.GroupBox23.Controls.Add(Me.SurQEQ4)
        Me.GroupBox23.Controls.Add(Me.SurFreqEQ6)
        Me.GroupBox23.Controls.Add(Me.SurQEQ1)
        Me.GroupBox23.Controls.Add(Me.SurFreqEQ4)
        Me.GroupBox23.Controls.Add(Me.SurQEQ3)
        Me.GroupBox23.Controls.Add(Me.SurGainEQ6)
        Me.GroupBox23.Controls.Add(Me.SurGainEQ4)
        Me.GroupBox23.Controls.Add(Me.SurTypeEQ3)
        Me.GroupBox23.Controls.Add(Me.SurTypeEQ2)
        Me.GroupBox23.Controls.Add(Me.Label192)
        Me.GroupBox23.Controls.Add(Me.Label193)
        Me.GroupBox23.Controls.Add(Me.Label194)
        Me.GroupBox23.Controls.Add(Me.Label195)
        Me.GroupBox23.Controls.Add(Me.SurQEQ2)
        Me.GroupBox23.Controls.Add(Me.Label196)
        Me.GroupBox23.Controls.Add(Me.SurGainEQ3)
        Me.GroupBox23.Controls.Add(Me.SurGainEQ2)
        Me.GroupBox23.Location = New Point(6, 399)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New Size(466, 188)
        Me.GroupBox23.TabIndex = 5
        'SurBypassEQ7
        Me.SurBypassEQ7.Location = New Point(396, 143)
        Me.SurBypassEQ7.Name = "SurBypassEQ7"
        Me.SurBypassEQ7.Size = New Size(54, 20)
        Me.SurBypassEQ7.Text = "直通"
        'SurBypassEQ6
        Me.SurBypassEQ6.Location = New Point(338, 143)
        Me.SurBypassEQ6.Name = "SurBypassEQ6"
        Me.SurBypassEQ6.Size = New Size(54, 20)
        Me.SurBypassEQ6.Text = "直通"
        'SurBypassEQ5
        Me.SurBypassEQ5.Location = New Point(280, 143)
        Me.SurBypassEQ5.Name = "SurBypassEQ5"
        Me.SurBypassEQ5.Size = New Size(54, 20)
        Me.SurBypassEQ5.Text = "直通"
        'SurBypassEQ4
        Me.SurBypassEQ4.Location = New Point(222, 143)
        Me.SurBypassEQ4.Name = "SurBypassEQ4"
        Me.SurBypassEQ4.Size = New Size(54, 20)
        Me.SurBypassEQ4.Text = "直通"
        'SurBypassEQ3
        Me.SurBypassEQ3.Location = New Point(164, 143)
        Me.SurBypassEQ3.Name = "SurBypassEQ3"
        Me.SurBypassEQ3.Size = New Size(54, 20)
        Me.SurBypassEQ3.Text = "直通"
        'SurBypassEQ2
        Me.SurBypassEQ2.Location = New Point(106, 143)
        Me.SurBypassEQ2.Name = "SurBypassEQ2"
        Me.SurBypassEQ2.Size = New Size(54, 20)
        Me.SurBypassEQ2.Text = "直通"
        'SurBypassEQ1
        Me.SurBypassEQ1.Location = New Point(48, 143)
        Me.SurBypassEQ1.Name = "SurBypassEQ1"
        Me.SurBypassEQ1.Size = New Size(54, 20)
        Me.SurBypassEQ1.Text = "直通"
        'Label161
        Me.Label161.AutoSize = True
        Me.Label161.Location = New Point(68, 18)
        Me.Label161.Name = "Label161"
        Me.Label161.Text = "1"
        'Label162
        Me.Label162.AutoSize = True
        Me.Label162.Location = New Point(126, 18)
        Me.Label162.Name = "Label162"
        Me.Label162.Text = "2"
        'Label171
        Me.Label171.AutoSize = True
        Me.Label171.Location = New Point(184, 18)
        Me.Label171.Name = "Label171"
        Me.Label171.Text = "3"
        'Label172
        Me.Label172.AutoSize = True
        Me.Label172.Location = New Point(242, 18)
        Me.Label172.Name = "Label172"
        Me.Label172.Text = "4"
        'Label173
        Me.Label173.AutoSize = True
        Me.Label173.Location = New Point(300, 18)
        Me.Label173.Name = "Label173"
        Me.Label173.Text = "5"
        'Label174
        Me.Label174.AutoSize = True
        Me.Label174.Location = New Point(358, 18)
        Me.Label174.Name = "Label174"
        Me.Label174.Text = "6"
        'Label184
        Me.Label184.AutoSize = True
        Me.Label184.Location = New Point(416, 18)
        Me.Label184.Name = "Label184"
        Me.Label184.Text = "7"
        'SurEQ
        Me.SurEQ.AutoSize = True
        Me.SurEQ.Location = New Point(6, 18)
        Me.SurEQ.Name = "SurEQ"
        Me.SurEQ.Text = "EQ"
        'SurFreqEQ1
        Me.SurFreqEQ1.Location = New Point(48, 43)
        Me.SurFreqEQ1.Name = "SurFreqEQ1"
        Me.SurFreqEQ1.Size = New Size(54, 20)
        'SurFreqEQ2
        Me.SurFreqEQ2.Location = New Point(106, 43)
        Me.SurFreqEQ2.Name = "SurFreqEQ2"
        Me.SurFreqEQ2.Size = New Size(54, 20)
        'SurTypeEQ1
        Me.SurTypeEQ1.Location = New Point(48, 118)
        Me.SurTypeEQ1.Name = "SurTypeEQ1"
        Me.SurTypeEQ1.Size = New Size(54, 20)
        'SurTypeEQ7
        Me.SurTypeEQ7.Location = New Point(396, 118)
        Me.SurTypeEQ7.Name = "SurTypeEQ7"
        Me.SurTypeEQ7.Size = New Size(54, 20)
        'SurTypeEQ5
        Me.SurTypeEQ5.Location = New Point(280, 118)
        Me.SurTypeEQ5.Name = "SurTypeEQ5"
        Me.SurTypeEQ5.Size = New Size(54, 20)
        'SurTypeEQ6
        Me.SurTypeEQ6.Location = New Point(338, 118)
        Me.SurTypeEQ6.Name = "SurTypeEQ6"
        Me.SurTypeEQ6.Size = New Size(54, 20)
        'SurTypeEQ4
        Me.SurTypeEQ4.Location = New Point(222, 118)
        Me.SurTypeEQ4.Name = "SurTypeEQ4"
        Me.SurTypeEQ4.Size = New Size(54, 20)
        'SurQEQ7
        Me.SurQEQ7.Location = New Point(396, 93)
        Me.SurQEQ7.Name = "SurQEQ7"
        Me.SurQEQ7.Size = New Size(54, 20)
        'SurQEQ5
        Me.SurQEQ5.Location = New Point(280, 93)
        Me.SurQEQ5.Name = "SurQEQ5"
        Me.SurQEQ5.Size = New Size(54, 20)
        'SurGainEQ1
        Me.SurGainEQ1.Location = New Point(48, 68)
        Me.SurGainEQ1.Name = "SurGainEQ1"
        Me.SurGainEQ1.Size = New Size(54, 20)
        'SurGainEQ7
        Me.SurGainEQ7.Location = New Point(396, 68)
        Me.SurGainEQ7.Name = "SurGainEQ7"
        Me.SurGainEQ7.Size = New Size(54, 20)
        'SurGainEQ5
        Me.SurGainEQ5.Location = New Point(280, 68)
        Me.SurGainEQ5.Name = "SurGainEQ5"
        Me.SurGainEQ5.Size = New Size(54, 20)
        'SurFreqEQ7
        Me.SurFreqEQ7.Location = New Point(396, 43)
        Me.SurFreqEQ7.Name = "SurFreqEQ7"
        Me.SurFreqEQ7.Size = New Size(54, 20)
        'SurFreqEQ5
        Me.SurFreqEQ5.Location = New Point(280, 43)
        Me.SurFreqEQ5.Name = "SurFreqEQ5"
        Me.SurFreqEQ5.Size = New Size(54, 20)
        'SurQEQ6
        Me.SurQEQ6.Location = New Point(338, 93)
        Me.SurQEQ6.Name = "SurQEQ6"
        Me.SurQEQ6.Size = New Size(54, 20)
        'SurFreqEQ3
        Me.SurFreqEQ3.Location = New Point(164, 43)
        Me.SurFreqEQ3.Name = "SurFreqEQ3"
        Me.SurFreqEQ3.Size = New Size(54, 20)
        'SurQEQ4
        Me.SurQEQ4.Location = New Point(222, 93)
        Me.SurQEQ4.Name = "SurQEQ4"
        Me.SurQEQ4.Size = New Size(54, 20)
        'SurFreqEQ6
        Me.SurFreqEQ6.Location = New Point(338, 43)
        Me.SurFreqEQ6.Name = "SurFreqEQ6"
        Me.SurFreqEQ6.Size = New Size(54, 20)
        'SurQEQ1
        Me.SurQEQ1.Location = New Point(48, 93)
        Me.SurQEQ1.Name = "SurQEQ1"
        Me.SurQEQ1.Size = New Size(54, 20)
        'SurFreqEQ4
        Me.SurFreqEQ4.Location = New Point(222, 43)
        Me.SurFreqEQ4.Name = "SurFreqEQ4"
        Me.SurFreqEQ4.Size = New Size(54, 20)
        'SurQEQ3
        Me.SurQEQ3.Location = New Point(164, 93)
        Me.SurQEQ3.Name = "SurQEQ3"
        Me.SurQEQ3.Size = New Size(54, 20)
        'SurGainEQ6
        Me.SurGainEQ6.Location = New Point(338, 68)
        Me.SurGainEQ6.Name = "SurGainEQ6"
        Me.SurGainEQ6.Size = New Size(54, 20)
        'SurGainEQ4
        Me.SurGainEQ4.Location = New Point(222, 68)
        Me.SurGainEQ4.Name = "SurGainEQ4"
        Me.SurGainEQ4.Size = New Size(54, 20)
        'SurTypeEQ3
        Me.SurTypeEQ3.Location = New Point(164, 118)
        Me.SurTypeEQ3.Name = "SurTypeEQ3"
        Me.SurTypeEQ3.Size = New Size(54, 20)
        'SurTypeEQ2
        Me.SurTypeEQ2.Location = New Point(106, 118)
        Me.SurTypeEQ2.Name = "SurTypeEQ2"
        Me.SurTypeEQ2.Size = New Size(54, 20)
        'Label192
        Me.Label192.AutoSize = True
        Me.Label192.Location = New Point(6, 118)
        Me.Label192.Name = "Label192"
        Me.Label192.Text = "Type"
        'Label193
        Me.Label193.AutoSize = True
        Me.Label193.Location = New Point(6, 93)
        Me.Label193.Name = "Label193"
        Me.Label193.Text = "Q"
        'Label194
        Me.Label194.AutoSize = True
        Me.Label194.Location = New Point(6, 68)
        Me.Label194.Name = "Label194"
        Me.Label194.Text = "Gain"
        'Label195
        Me.Label195.AutoSize = True
        Me.Label195.Location = New Point(6, 43)
        Me.Label195.Name = "Label195"
        Me.Label195.Text = "Freq"
        'SurQEQ2
        Me.SurQEQ2.Location = New Point(106, 93)
        Me.SurQEQ2.Name = "SurQEQ2"
        Me.SurQEQ2.Size = New Size(54, 20)
        'Label196
        Me.Label196.AutoSize = True
        Me.Label196.Location = New Point(454, 168)
        Me.Label196.Name = "Label196"
        'SurGainEQ3
        Me.SurGainEQ3.Location = New Point(164, 68)
        Me.SurGainEQ3.Name = "SurGainEQ3"
        Me.SurGainEQ3.Size = New Size(54, 20)
        'SurGainEQ2
        Me.SurGainEQ2.Location = New Point(106, 68)
        Me.SurGainEQ2.Name = "SurGainEQ2"
        Me.SurGainEQ2.Size = New Size(54, 20)
        'SysControl
        Me.SysControl.Controls.Add(Me.Splitter1)
        Me.SysControl.Controls.Add(Me.ChangeL6PresetGrp)
        Me.SysControl.Controls.Add(Me.PcPresetGrp)
        Me.SysControl.Controls.Add(Me.VolSetGrp)
        Me.SysControl.Controls.Add(Me.KeyChangeGrp)
        Me.SysControl.Controls.Add(Me.SelectUserAdminModeGroup)
        Me.SysControl.Controls.Add(Me.GroupBox14)
        Me.SysControl.Name = "SysControl"
        Me.SysControl.Size = New Size(1380, 655)
        Me.SysControl.TabIndex = 10
        Me.SysControl.Text = "System"
        Me.SysControl.UseVisualStyleBackColor = True
        'Splitter1
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabIndex = 0
        'ChangeL6PresetGrp
        Me.ChangeL6PresetGrp.Controls.Add(Me.SavePreset)
        Me.ChangeL6PresetGrp.Controls.Add(Me.RecallPreset)
        Me.ChangeL6PresetGrp.Controls.Add(Me.StartAtPreset)
        Me.ChangeL6PresetGrp.Controls.Add(Me.DeleteDevicePreset)
        Me.ChangeL6PresetGrp.Controls.Add(Me.ListView2)
        Me.ChangeL6PresetGrp.Controls.Add(Me.PresetTextBox)
        Me.ChangeL6PresetGrp.Controls.Add(Me.PresetNoTextBox)
        Me.ChangeL6PresetGrp.Location = New Point(8, 6)
        Me.ChangeL6PresetGrp.Name = "ChangeL6PresetGrp"
        Me.ChangeL6PresetGrp.Size = New Size(432, 388)
        Me.ChangeL6PresetGrp.TabIndex = 1
        Me.ChangeL6PresetGrp.Text = "Eff Storing Preset"
        'SavePreset
        Me.SavePreset.Location = New Point(6, 18)
        Me.SavePreset.Name = "SavePreset"
        Me.SavePreset.Size = New Size(96, 25)
        Me.SavePreset.TabIndex = 0
        Me.SavePreset.Text = "Save Preset"
        'RecallPreset
        Me.RecallPreset.Location = New Point(108, 18)
        Me.RecallPreset.Name = "RecallPreset"
        Me.RecallPreset.Size = New Size(96, 25)
        Me.RecallPreset.TabIndex = 1
        Me.RecallPreset.Text = "Recall Preset"
        'StartAtPreset
        Me.StartAtPreset.Location = New Point(210, 18)
        Me.StartAtPreset.Name = "StartAtPreset"
        Me.StartAtPreset.Size = New Size(96, 25)
        Me.StartAtPreset.TabIndex = 2
        Me.StartAtPreset.Text = "Boot Using the Preset"
        'DeleteDevicePreset
        Me.DeleteDevicePreset.Location = New Point(312, 18)
        Me.DeleteDevicePreset.Name = "DeleteDevicePreset"
        Me.DeleteDevicePreset.Size = New Size(96, 25)
        Me.DeleteDevicePreset.TabIndex = 3
        Me.DeleteDevicePreset.Text = "Delete Preset"
        'ListView2
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView2.FullRowSelect = True
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Items.AddRange(New System.Windows.Forms.ListViewItem() {New System.Windows.Forms.ListViewItem(New String() {"1", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"2", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"3", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"4", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"5", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"6", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"7", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"8", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"9", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"10", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"11", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"12", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"13", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"14", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"15", "", ""}), New System.Windows.Forms.ListViewItem(New String() {"16", "", ""})})
        Me.ListView2.Location = New Point(6, 49)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New Size(360, 300)
        Me.ListView2.TabIndex = 4
        'ColumnHeader4
        Me.ColumnHeader4.Text = "No."
        Me.ColumnHeader4.Width = 40
        'ColumnHeader5
        Me.ColumnHeader5.Text = "Name"
        Me.ColumnHeader5.Width = 120
        'ColumnHeader6
        Me.ColumnHeader6.Text = "Remark"
        Me.ColumnHeader6.Width = 190
        'PresetTextBox
        Me.PresetTextBox.Location = New Point(372, 49)
        Me.PresetTextBox.Name = "PresetTextBox"
        Me.PresetTextBox.Size = New Size(48, 21)
        Me.PresetTextBox.TabIndex = 5
        'PresetNoTextBox
        Me.PresetNoTextBox.Location = New Point(6, 355)
        Me.PresetNoTextBox.Name = "PresetNoTextBox"
        Me.PresetNoTextBox.Size = New Size(48, 21)
        Me.PresetNoTextBox.TabIndex = 6
        'PcPresetGrp
        Me.PcPresetGrp.Controls.Add(Me.ListView1)
        Me.PcPresetGrp.Controls.Add(Me.SaveParaToPC)
        Me.PcPresetGrp.Controls.Add(Me.DeletePreset)
        Me.PcPresetGrp.Controls.Add(Me.RecallPresetFromPc)
        Me.PcPresetGrp.Location = New Point(446, 6)
        Me.PcPresetGrp.Name = "PcPresetGrp"
        Me.PcPresetGrp.Size = New Size(378, 261)
        Me.PcPresetGrp.TabIndex = 2
        Me.PcPresetGrp.Text = "PC Storing Preset"
        'ListView1
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Location = New Point(6, 18)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New Size(360, 200)
        Me.ListView1.TabIndex = 0
        'ColumnHeader1
        Me.ColumnHeader1.Text = "No."
        Me.ColumnHeader1.Width = 40
        'ColumnHeader2
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 120
        'ColumnHeader3
        Me.ColumnHeader3.Text = "Path"
        Me.ColumnHeader3.Width = 190
        'SaveParaToPC
        Me.SaveParaToPC.Location = New Point(6, 224)
        Me.SaveParaToPC.Name = "SaveParaToPC"
        Me.SaveParaToPC.Size = New Size(96, 25)
        Me.SaveParaToPC.TabIndex = 1
        Me.SaveParaToPC.Text = "Save Preset"
        'DeletePreset
        Me.DeletePreset.Location = New Point(108, 224)
        Me.DeletePreset.Name = "DeletePreset"
        Me.DeletePreset.Size = New Size(96, 25)
        Me.DeletePreset.TabIndex = 2
        Me.DeletePreset.Text = "Delete Preset"
        'RecallPresetFromPc
        Me.RecallPresetFromPc.Location = New Point(210, 224)
        Me.RecallPresetFromPc.Name = "RecallPresetFromPc"
        Me.RecallPresetFromPc.Size = New Size(96, 25)
        Me.RecallPresetFromPc.TabIndex = 3
        Me.RecallPresetFromPc.Text = "Recall Preset"
        'VolSetGrp
        Me.VolSetGrp.Controls.Add(Me.MicMaxVolLb)
        Me.VolSetGrp.Controls.Add(Me.MusicMaxVolLb)
        Me.VolSetGrp.Controls.Add(Me.EffectStVolLb)
        Me.VolSetGrp.Controls.Add(Me.MicStVolLb)
        Me.VolSetGrp.Controls.Add(Me.Label112)
        Me.VolSetGrp.Controls.Add(Me.EffectMaxVolTb)
        Me.VolSetGrp.Controls.Add(Me.MicMaxVolTb)
        Me.VolSetGrp.Controls.Add(Me.MusicMaxVolTb)
        Me.VolSetGrp.Controls.Add(Me.Label144)
        Me.VolSetGrp.Controls.Add(Me.Label122)
        Me.VolSetGrp.Controls.Add(Me.Label124)
        Me.VolSetGrp.Controls.Add(Me.EffectStVolTb)
        Me.VolSetGrp.Controls.Add(Me.MicStVolTb)
        Me.VolSetGrp.Controls.Add(Me.MusicStVolTb)
        Me.VolSetGrp.Controls.Add(Me.Label129)
        Me.VolSetGrp.Controls.Add(Me.Label121)
        Me.VolSetGrp.Controls.Add(Me.Label93)
        Me.VolSetGrp.Controls.Add(Me.MusicStVolLb)
        Me.VolSetGrp.Controls.Add(Me.EffectStVolOn)
        Me.VolSetGrp.Controls.Add(Me.MicStVolOn)
        Me.VolSetGrp.Controls.Add(Me.MusicStVolOn)
        Me.VolSetGrp.Controls.Add(Me.EffectMaxVolLb)
        Me.VolSetGrp.Location = New Point(8, 400)
        Me.VolSetGrp.Name = "VolSetGrp"
        Me.VolSetGrp.Size = New Size(429, 217)
        Me.VolSetGrp.TabIndex = 3
        Me.VolSetGrp.Text = "Volume Set"
        'MicMaxVolLb
        Me.MicMaxVolLb.AutoSize = True
        Me.MicMaxVolLb.Location = New Point(6, 18)
        Me.MicMaxVolLb.Name = "MicMaxVolLb"
        Me.MicMaxVolLb.Text = "0"
        'MusicMaxVolLb
        Me.MusicMaxVolLb.AutoSize = True
        Me.MusicMaxVolLb.Location = New Point(36, 18)
        Me.MusicMaxVolLb.Name = "MusicMaxVolLb"
        Me.MusicMaxVolLb.Text = "0"
        'EffectStVolLb
        Me.EffectStVolLb.AutoSize = True
        Me.EffectStVolLb.Location = New Point(66, 18)
        Me.EffectStVolLb.Name = "EffectStVolLb"
        Me.EffectStVolLb.Text = "0"
        'MicStVolLb
        Me.MicStVolLb.AutoSize = True
        Me.MicStVolLb.Location = New Point(96, 18)
        Me.MicStVolLb.Name = "MicStVolLb"
        Me.MicStVolLb.Text = "0"
        'Label112
        Me.Label112.AutoSize = True
        Me.Label112.Location = New Point(126, 18)
        Me.Label112.Name = "Label112"
        'EffectMaxVolTb
        Me.EffectMaxVolTb.Location = New Point(156, 18)
        Me.EffectMaxVolTb.Maximum = 100
        Me.EffectMaxVolTb.AutoSize = False
        Me.EffectMaxVolTb.Name = "EffectMaxVolTb"
        Me.EffectMaxVolTb.Size = New Size(150, 30)
        Me.EffectMaxVolTb.Tag = 8
        Me.EffectMaxVolTb.TabIndex = 0
        'MicMaxVolTb
        Me.MicMaxVolTb.Location = New Point(6, 54)
        Me.MicMaxVolTb.Maximum = 100
        Me.MicMaxVolTb.AutoSize = False
        Me.MicMaxVolTb.Name = "MicMaxVolTb"
        Me.MicMaxVolTb.Size = New Size(150, 30)
        Me.MicMaxVolTb.Tag = 6
        Me.MicMaxVolTb.TabIndex = 1
        'MusicMaxVolTb
        Me.MusicMaxVolTb.Location = New Point(162, 54)
        Me.MusicMaxVolTb.Maximum = 100
        Me.MusicMaxVolTb.AutoSize = False
        Me.MusicMaxVolTb.Name = "MusicMaxVolTb"
        Me.MusicMaxVolTb.Size = New Size(150, 30)
        Me.MusicMaxVolTb.Tag = 4
        Me.MusicMaxVolTb.TabIndex = 2
        'Label144
        Me.Label144.AutoSize = True
        Me.Label144.Location = New Point(318, 54)
        Me.Label144.Name = "Label144"
        Me.Label144.Text = "EffectMaxVol"
        'Label122
        Me.Label122.AutoSize = True
        Me.Label122.Location = New Point(6, 90)
        Me.Label122.Name = "Label122"
        Me.Label122.Text = "MicMaxVol"
        'Label124
        Me.Label124.AutoSize = True
        Me.Label124.Location = New Point(83, 90)
        Me.Label124.Name = "Label124"
        Me.Label124.Text = "MusicMaxVol"
        'EffectStVolTb
        Me.EffectStVolTb.Location = New Point(174, 90)
        Me.EffectStVolTb.Maximum = 100
        Me.EffectStVolTb.AutoSize = False
        Me.EffectStVolTb.Name = "EffectStVolTb"
        Me.EffectStVolTb.Size = New Size(150, 30)
        Me.EffectStVolTb.Tag = 7
        Me.EffectStVolTb.TabIndex = 3
        'MicStVolTb
        Me.MicStVolTb.Location = New Point(6, 126)
        Me.MicStVolTb.Maximum = 100
        Me.MicStVolTb.AutoSize = False
        Me.MicStVolTb.Name = "MicStVolTb"
        Me.MicStVolTb.Size = New Size(150, 30)
        Me.MicStVolTb.Tag = 5
        Me.MicStVolTb.TabIndex = 4
        'MusicStVolTb
        Me.MusicStVolTb.Location = New Point(162, 126)
        Me.MusicStVolTb.Maximum = 100
        Me.MusicStVolTb.AutoSize = False
        Me.MusicStVolTb.Name = "MusicStVolTb"
        Me.MusicStVolTb.Size = New Size(150, 30)
        Me.MusicStVolTb.Tag = 3
        Me.MusicStVolTb.TabIndex = 5
        'Label129
        Me.Label129.AutoSize = True
        Me.Label129.Location = New Point(318, 126)
        Me.Label129.Name = "Label129"
        Me.Label129.Text = "EffectBootVol"
        'Label121
        Me.Label121.AutoSize = True
        Me.Label121.Location = New Point(6, 162)
        Me.Label121.Name = "Label121"
        Me.Label121.Text = "MicBootVol"
        'Label93
        Me.Label93.AutoSize = True
        Me.Label93.Location = New Point(90, 162)
        Me.Label93.Name = "Label93"
        Me.Label93.Text = "MusicBootVol"
        'MusicStVolLb
        Me.MusicStVolLb.AutoSize = True
        Me.MusicStVolLb.Location = New Point(188, 162)
        Me.MusicStVolLb.Name = "MusicStVolLb"
        Me.MusicStVolLb.Text = "0"
        'EffectStVolOn
        Me.EffectStVolOn.Location = New Point(218, 162)
        Me.EffectStVolOn.Name = "EffectStVolOn"
        Me.EffectStVolOn.Size = New Size(62, 20)
        Me.EffectStVolOn.TabIndex = 6
        Me.EffectStVolOn.Text = "ON"
        'MicStVolOn
        Me.MicStVolOn.Location = New Point(286, 162)
        Me.MicStVolOn.Name = "MicStVolOn"
        Me.MicStVolOn.Size = New Size(62, 20)
        Me.MicStVolOn.TabIndex = 7
        Me.MicStVolOn.Text = "ON"
        'MusicStVolOn
        Me.MusicStVolOn.Location = New Point(354, 162)
        Me.MusicStVolOn.Name = "MusicStVolOn"
        Me.MusicStVolOn.Size = New Size(62, 20)
        Me.MusicStVolOn.TabIndex = 8
        Me.MusicStVolOn.Text = "ON"
        'EffectMaxVolLb
        Me.EffectMaxVolLb.AutoSize = True
        Me.EffectMaxVolLb.Location = New Point(6, 188)
        Me.EffectMaxVolLb.Name = "EffectMaxVolLb"
        Me.EffectMaxVolLb.Text = "0"
        'KeyChangeGrp
        Me.KeyChangeGrp.Controls.Add(Me.ModifyKeySure)
        Me.KeyChangeGrp.Controls.Add(Me.NewKeySure)
        Me.KeyChangeGrp.Controls.Add(Me.OldKey)
        Me.KeyChangeGrp.Controls.Add(Me.NewKeyLb)
        Me.KeyChangeGrp.Controls.Add(Me.NewKeySureLb)
        Me.KeyChangeGrp.Controls.Add(Me.OldKeyLb)
        Me.KeyChangeGrp.Controls.Add(Me.NewKey)
        Me.KeyChangeGrp.Location = New Point(443, 400)
        Me.KeyChangeGrp.Name = "KeyChangeGrp"
        Me.KeyChangeGrp.Size = New Size(327, 82)
        Me.KeyChangeGrp.TabIndex = 4
        Me.KeyChangeGrp.Text = "Password to Modify"
        'ModifyKeySure
        Me.ModifyKeySure.Location = New Point(6, 18)
        Me.ModifyKeySure.Name = "ModifyKeySure"
        Me.ModifyKeySure.Size = New Size(96, 25)
        Me.ModifyKeySure.TabIndex = 0
        Me.ModifyKeySure.Text = "Sure"
        'NewKeySure
        Me.NewKeySure.Location = New Point(108, 18)
        Me.NewKeySure.Name = "NewKeySure"
        Me.NewKeySure.Size = New Size(48, 21)
        Me.NewKeySure.TabIndex = 1
        'OldKey
        Me.OldKey.Location = New Point(162, 18)
        Me.OldKey.Name = "OldKey"
        Me.OldKey.Size = New Size(48, 21)
        Me.OldKey.TabIndex = 2
        'NewKeyLb
        Me.NewKeyLb.AutoSize = True
        Me.NewKeyLb.Location = New Point(216, 18)
        Me.NewKeyLb.Name = "NewKeyLb"
        Me.NewKeyLb.Text = "Admin New Key"
        'NewKeySureLb
        Me.NewKeySureLb.AutoSize = True
        Me.NewKeySureLb.Location = New Point(6, 49)
        Me.NewKeySureLb.Name = "NewKeySureLb"
        Me.NewKeySureLb.Text = "Admin New Key Sure"
        'OldKeyLb
        Me.OldKeyLb.AutoSize = True
        Me.OldKeyLb.Location = New Point(146, 49)
        Me.OldKeyLb.Name = "OldKeyLb"
        Me.OldKeyLb.Text = "Admin Old Key"
        'NewKey
        Me.NewKey.Location = New Point(251, 49)
        Me.NewKey.Name = "NewKey"
        Me.NewKey.Size = New Size(48, 21)
        Me.NewKey.TabIndex = 3
        'SelectUserAdminModeGroup
        Me.SelectUserAdminModeGroup.Controls.Add(Me.AdminMode)
        Me.SelectUserAdminModeGroup.Controls.Add(Me.UserMode)
        Me.SelectUserAdminModeGroup.Controls.Add(Me.Label94)
        Me.SelectUserAdminModeGroup.Controls.Add(Me.Label123)
        Me.SelectUserAdminModeGroup.Controls.Add(Me.Label127)
        Me.SelectUserAdminModeGroup.Controls.Add(Me.Label143)
        Me.SelectUserAdminModeGroup.Controls.Add(Me.CustomerMode)
        Me.SelectUserAdminModeGroup.Location = New Point(776, 400)
        Me.SelectUserAdminModeGroup.Name = "SelectUserAdminModeGroup"
        Me.SelectUserAdminModeGroup.Size = New Size(336, 76)
        Me.SelectUserAdminModeGroup.TabIndex = 5
        Me.SelectUserAdminModeGroup.Text = "Access Selection"
        'AdminMode
        Me.AdminMode.Location = New Point(6, 18)
        Me.AdminMode.Name = "AdminMode"
        Me.AdminMode.Size = New Size(96, 20)
        Me.AdminMode.Tag = 1
        Me.AdminMode.TabIndex = 0
        Me.AdminMode.Text = "Admin"
        'UserMode
        Me.UserMode.Location = New Point(108, 18)
        Me.UserMode.Name = "UserMode"
        Me.UserMode.Size = New Size(96, 20)
        Me.UserMode.Tag = 0
        Me.UserMode.TabIndex = 1
        Me.UserMode.Text = "User"
        'Label94
        Me.Label94.AutoSize = True
        Me.Label94.Location = New Point(210, 18)
        Me.Label94.Name = "Label94"
        'Label123
        Me.Label123.AutoSize = True
        Me.Label123.Location = New Point(240, 18)
        Me.Label123.Name = "Label123"
        'Label127
        Me.Label127.AutoSize = True
        Me.Label127.Location = New Point(270, 18)
        Me.Label127.Name = "Label127"
        'Label143
        Me.Label143.AutoSize = True
        Me.Label143.Location = New Point(300, 18)
        Me.Label143.Name = "Label143"
        'CustomerMode
        Me.CustomerMode.Location = New Point(6, 44)
        Me.CustomerMode.Name = "CustomerMode"
        Me.CustomerMode.Size = New Size(96, 20)
        Me.CustomerMode.Tag = 2
        Me.CustomerMode.TabIndex = 2
        Me.CustomerMode.Text = "Guest"
        'GroupBox14
        Me.GroupBox14.Controls.Add(Me.DeleteAllPreset)
        Me.GroupBox14.Controls.Add(Me.RecallAllPreset)
        Me.GroupBox14.Controls.Add(Me.SaveAllPresetToPc)
        Me.GroupBox14.Controls.Add(Me.ListView3)
        Me.GroupBox14.Location = New Point(830, 6)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New Size(378, 261)
        Me.GroupBox14.TabIndex = 6
        Me.GroupBox14.Text = "Music Storing Preset"
        'DeleteAllPreset
        Me.DeleteAllPreset.Location = New Point(6, 18)
        Me.DeleteAllPreset.Name = "DeleteAllPreset"
        Me.DeleteAllPreset.Size = New Size(96, 25)
        Me.DeleteAllPreset.TabIndex = 0
        Me.DeleteAllPreset.Text = "Delete Preset"
        'RecallAllPreset
        Me.RecallAllPreset.Location = New Point(108, 18)
        Me.RecallAllPreset.Name = "RecallAllPreset"
        Me.RecallAllPreset.Size = New Size(96, 25)
        Me.RecallAllPreset.TabIndex = 1
        Me.RecallAllPreset.Text = "Recall All Presets from PC"
        'SaveAllPresetToPc
        Me.SaveAllPresetToPc.Location = New Point(210, 18)
        Me.SaveAllPresetToPc.Name = "SaveAllPresetToPc"
        Me.SaveAllPresetToPc.Size = New Size(96, 25)
        Me.SaveAllPresetToPc.TabIndex = 2
        Me.SaveAllPresetToPc.Text = "Store All Presets to PC"
        'ListView3
        Me.ListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.ListView3.FullRowSelect = True
        Me.ListView3.View = System.Windows.Forms.View.Details
        Me.ListView3.Location = New Point(6, 49)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New Size(360, 200)
        Me.ListView3.TabIndex = 3
        'ColumnHeader10
        Me.ColumnHeader10.Text = "No."
        Me.ColumnHeader10.Width = 40
        'ColumnHeader11
        Me.ColumnHeader11.Text = "Name"
        Me.ColumnHeader11.Width = 120
        'ColumnHeader12
        Me.ColumnHeader12.Text = "Path"
        Me.ColumnHeader12.Width = 190
        'GroupBox1
        Me.GroupBox1.Controls.Add(Me.MusicVolTrack)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.MusicVolLbMute)
        Me.GroupBox1.Controls.Add(Me.MusicVolLb)
        Me.GroupBox1.Location = New Point(4, 710)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New Size(238, 89)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.Text = "Music"
        'MusicVolTrack
        Me.MusicVolTrack.Location = New Point(6, 18)
        Me.MusicVolTrack.Maximum = 100
        Me.MusicVolTrack.AutoSize = False
        Me.MusicVolTrack.Name = "MusicVolTrack"
        Me.MusicVolTrack.Size = New Size(220, 30)
        Me.MusicVolTrack.Tag = 0
        Me.MusicVolTrack.TabIndex = 0
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New Point(6, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Music(F1)："
        'MusicVolLbMute
        Me.MusicVolLbMute.Image = Global.WindowsApplication1.My.Resources.Resources.unmute
        Me.MusicVolLbMute.Location = New Point(90, 54)
        Me.MusicVolLbMute.Name = "MusicVolLbMute"
        Me.MusicVolLbMute.Size = New Size(48, 23)
        Me.MusicVolLbMute.TabIndex = 1
        'MusicVolLb
        Me.MusicVolLb.AutoSize = True
        Me.MusicVolLb.Location = New Point(144, 54)
        Me.MusicVolLb.Name = "MusicVolLb"
        Me.MusicVolLb.Text = "0"
        'GroupBox8
        Me.GroupBox8.Controls.Add(Me.MicVolTrack)
        Me.GroupBox8.Controls.Add(Me.Label154)
        Me.GroupBox8.Controls.Add(Me.MicVolLbMute)
        Me.GroupBox8.Controls.Add(Me.MicVolLb)
        Me.GroupBox8.Location = New Point(248, 710)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New Size(308, 89)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.Text = "Mic"
        'MicVolTrack
        Me.MicVolTrack.Location = New Point(6, 18)
        Me.MicVolTrack.Maximum = 100
        Me.MicVolTrack.AutoSize = False
        Me.MicVolTrack.Name = "MicVolTrack"
        Me.MicVolTrack.Size = New Size(220, 30)
        Me.MicVolTrack.Tag = 1
        Me.MicVolTrack.TabIndex = 0
        'Label154
        Me.Label154.AutoSize = True
        Me.Label154.Location = New Point(232, 18)
        Me.Label154.Name = "Label154"
        Me.Label154.Text = "Mic(F2)："
        'MicVolLbMute
        Me.MicVolLbMute.Image = Global.WindowsApplication1.My.Resources.Resources.unmute
        Me.MicVolLbMute.Location = New Point(6, 54)
        Me.MicVolLbMute.Name = "MicVolLbMute"
        Me.MicVolLbMute.Size = New Size(48, 23)
        Me.MicVolLbMute.TabIndex = 1
        'MicVolLb
        Me.MicVolLb.AutoSize = True
        Me.MicVolLb.Location = New Point(60, 54)
        Me.MicVolLb.Name = "MicVolLb"
        Me.MicVolLb.Text = "0"
        'GroupBox10
        Me.GroupBox10.Controls.Add(Me.EffectVolTrack)
        Me.GroupBox10.Controls.Add(Me.Label156)
        Me.GroupBox10.Controls.Add(Me.EffectVolLbMute)
        Me.GroupBox10.Controls.Add(Me.EffectVolLb)
        Me.GroupBox10.Location = New Point(562, 710)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New Size(308, 89)
        Me.GroupBox10.TabIndex = 4
        Me.GroupBox10.Text = "Effect"
        'EffectVolTrack
        Me.EffectVolTrack.Location = New Point(6, 18)
        Me.EffectVolTrack.Maximum = 100
        Me.EffectVolTrack.AutoSize = False
        Me.EffectVolTrack.Name = "EffectVolTrack"
        Me.EffectVolTrack.Size = New Size(220, 30)
        Me.EffectVolTrack.Tag = 2
        Me.EffectVolTrack.TabIndex = 0
        'Label156
        Me.Label156.AutoSize = True
        Me.Label156.Location = New Point(232, 18)
        Me.Label156.Name = "Label156"
        Me.Label156.Text = "Eff(F3)："
        'EffectVolLbMute
        Me.EffectVolLbMute.Image = Global.WindowsApplication1.My.Resources.Resources.unmute
        Me.EffectVolLbMute.Location = New Point(6, 54)
        Me.EffectVolLbMute.Name = "EffectVolLbMute"
        Me.EffectVolLbMute.Size = New Size(48, 23)
        Me.EffectVolLbMute.TabIndex = 1
        'EffectVolLb
        Me.EffectVolLb.AutoSize = True
        Me.EffectVolLb.Location = New Point(60, 54)
        Me.EffectVolLb.Name = "EffectVolLb"
        Me.EffectVolLb.Text = "0"
        'GroupBox12
        Me.GroupBox12.Controls.Add(Me.ButtonAdd)
        Me.GroupBox12.Controls.Add(Me.ButtonMus)
        Me.GroupBox12.Controls.Add(Me.MinLb)
        Me.GroupBox12.Controls.Add(Me.MidLb)
        Me.GroupBox12.Controls.Add(Me.MaxLb)
        Me.GroupBox12.Controls.Add(Me.Label4)
        Me.GroupBox12.Controls.Add(Me.TrackBarAddMus)
        Me.GroupBox12.Location = New Point(876, 710)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New Size(318, 91)
        Me.GroupBox12.TabIndex = 5
        Me.GroupBox12.Text = "Fine adjust"
        'ButtonAdd
        Me.ButtonAdd.Location = New Point(6, 18)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New Size(28, 25)
        Me.ButtonAdd.Tag = 0
        Me.ButtonAdd.TabIndex = 0
        Me.ButtonAdd.Text = "+"
        'ButtonMus
        Me.ButtonMus.Location = New Point(40, 18)
        Me.ButtonMus.Name = "ButtonMus"
        Me.ButtonMus.Size = New Size(28, 25)
        Me.ButtonMus.Tag = 1
        Me.ButtonMus.TabIndex = 1
        Me.ButtonMus.Text = "-"
        'MinLb
        Me.MinLb.AutoSize = True
        Me.MinLb.Location = New Point(74, 18)
        Me.MinLb.Name = "MinLb"
        Me.MinLb.Text = "0"
        'MidLb
        Me.MidLb.AutoSize = True
        Me.MidLb.Location = New Point(104, 18)
        Me.MidLb.Name = "MidLb"
        Me.MidLb.Text = "50"
        'MaxLb
        Me.MaxLb.AutoSize = True
        Me.MaxLb.Location = New Point(134, 18)
        Me.MaxLb.Name = "MaxLb"
        Me.MaxLb.Text = "100"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(169, 18)
        Me.Label4.Name = "Label4"
        'TrackBarAddMus
        Me.TrackBarAddMus.Location = New Point(6, 49)
        Me.TrackBarAddMus.AutoSize = False
        Me.TrackBarAddMus.Name = "TrackBarAddMus"
        Me.TrackBarAddMus.Size = New Size(300, 30)
        Me.TrackBarAddMus.TabIndex = 2
        '
        'C8Form
        '
        Me.AutoScroll = True
        Me.ClientSize = New Size(1392, 805)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Table)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "C8Form"
        Me.Text = "C8"
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.Mic2LimGrp.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.Mic2Grp.ResumeLayout(False)
        Me.MIC22.ResumeLayout(False)
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.SelectUserAdminModeGroup.ResumeLayout(False)
        Me.KeyChangeGrp.ResumeLayout(False)
        Me.Main2.ResumeLayout(False)
        Me.Sur2.ResumeLayout(False)
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox27.ResumeLayout(False)
        Me.RevGrp.ResumeLayout(False)
        Me.Rev.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Music2.ResumeLayout(False)
        Me.FlowPic.ResumeLayout(False)
        Me.VolSetGrp.ResumeLayout(False)
        Me.PcPresetGrp.ResumeLayout(False)
        Me.ChangeL6PresetGrp.ResumeLayout(False)
        Me.SysControl.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.SurLimGrp.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.SurGrp.ResumeLayout(False)
        Me.SurOut.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.SubLimGrp.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.SubGrp.ResumeLayout(False)
        Me.SubOut.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.CenLimGrp.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.CenGrp.ResumeLayout(False)
        Me.CenOut.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.MainLimGrp.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.MainGrp.ResumeLayout(False)
        Me.MainOut.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.EffectGrp.ResumeLayout(False)
        Me.Echo.ResumeLayout(False)
        Me.GroupBox38.ResumeLayout(False)
        Me.MicLimGrp.ResumeLayout(False)
        Me.GroupBox36.ResumeLayout(False)
        Me.MicGrp.ResumeLayout(False)
        Me.Mic1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.MusicGrp.ResumeLayout(False)
        Me.Music.ResumeLayout(False)
        Me.Table.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
