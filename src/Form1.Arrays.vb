' Holds the form's module-level storage along with its construction and teardown: a single-row
' data table, a single-column count table, and 256 square tables, all typed as Object so each slot
' can hold any boxed value or Nothing. Every array is allocated by a field initializer, which VB
' runs inside New before InitializeComponent, so the tables already exist when the designer-built
' controls are created. Dispose releases the designer's component container and then hands off to
' the base form. DataArray spans indices (0, 0..256) and ErrorArray_cnt spans (0..256, 0), so each
' has 257 slots.
Imports System
Imports System.Management
Imports System.IO.Ports
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim DataArray(0, 256), ErrorArray_cnt(256, 0) As Object
    ''' <summary>
    ''' Each ErrorArray_n is declared with upper bounds (256, 256), and VB bounds are inclusive, so
    ''' valid indices run from 0 through 256 in both dimensions. That gives each table 257 × 257 =
    ''' 66,049 slots, all starting as Nothing, and any read or write at index 257 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim ErrorArray_1(256, 256), ErrorArray_2(256, 256), ErrorArray_3(256, 256), ErrorArray_4(256, 256), ErrorArray_5(256, 256), ErrorArray_6(256, 256), ErrorArray_7(256, 256), ErrorArray_8(256, 256), ErrorArray_9(256, 256), ErrorArray_10(256, 256) As Object
    Dim ErrorArray_11(256, 256), ErrorArray_12(256, 256), ErrorArray_13(256, 256), ErrorArray_14(256, 256), ErrorArray_15(256, 256), ErrorArray_16(256, 256), ErrorArray_17(256, 256), ErrorArray_18(256, 256), ErrorArray_19(256, 256), ErrorArray_20(256, 256) As Object
    Dim ErrorArray_21(256, 256), ErrorArray_22(256, 256), ErrorArray_23(256, 256), ErrorArray_24(256, 256), ErrorArray_25(256, 256), ErrorArray_26(256, 256), ErrorArray_27(256, 256), ErrorArray_28(256, 256), ErrorArray_29(256, 256), ErrorArray_30(256, 256) As Object
    Dim ErrorArray_31(256, 256), ErrorArray_32(256, 256), ErrorArray_33(256, 256), ErrorArray_34(256, 256), ErrorArray_35(256, 256), ErrorArray_36(256, 256), ErrorArray_37(256, 256), ErrorArray_38(256, 256), ErrorArray_39(256, 256), ErrorArray_40(256, 256) As Object
    Dim ErrorArray_41(256, 256), ErrorArray_42(256, 256), ErrorArray_43(256, 256), ErrorArray_44(256, 256), ErrorArray_45(256, 256), ErrorArray_46(256, 256), ErrorArray_47(256, 256), ErrorArray_48(256, 256), ErrorArray_49(256, 256), ErrorArray_50(256, 256) As Object
    Dim ErrorArray_51(256, 256), ErrorArray_52(256, 256), ErrorArray_53(256, 256), ErrorArray_54(256, 256), ErrorArray_55(256, 256), ErrorArray_56(256, 256), ErrorArray_57(256, 256), ErrorArray_58(256, 256), ErrorArray_59(256, 256), ErrorArray_60(256, 256) As Object
    Dim ErrorArray_61(256, 256), ErrorArray_62(256, 256), ErrorArray_63(256, 256), ErrorArray_64(256, 256), ErrorArray_65(256, 256), ErrorArray_66(256, 256), ErrorArray_67(256, 256), ErrorArray_68(256, 256), ErrorArray_69(256, 256), ErrorArray_70(256, 256) As Object
    Dim ErrorArray_71(256, 256), ErrorArray_72(256, 256), ErrorArray_73(256, 256), ErrorArray_74(256, 256), ErrorArray_75(256, 256), ErrorArray_76(256, 256), ErrorArray_77(256, 256), ErrorArray_78(256, 256), ErrorArray_79(256, 256), ErrorArray_80(256, 256) As Object
    Dim ErrorArray_81(256, 256), ErrorArray_82(256, 256), ErrorArray_83(256, 256), ErrorArray_84(256, 256), ErrorArray_85(256, 256), ErrorArray_86(256, 256), ErrorArray_87(256, 256), ErrorArray_88(256, 256), ErrorArray_89(256, 256), ErrorArray_90(256, 256) As Object
    Dim ErrorArray_91(256, 256), ErrorArray_92(256, 256), ErrorArray_93(256, 256), ErrorArray_94(256, 256), ErrorArray_95(256, 256), ErrorArray_96(256, 256), ErrorArray_97(256, 256), ErrorArray_98(256, 256), ErrorArray_99(256, 256), ErrorArray_100(256, 256) As Object
    Dim ErrorArray_101(256, 256), ErrorArray_102(256, 256), ErrorArray_103(256, 256), ErrorArray_104(256, 256), ErrorArray_105(256, 256), ErrorArray_106(256, 256), ErrorArray_107(256, 256), ErrorArray_108(256, 256), ErrorArray_109(256, 256), ErrorArray_110(256, 256) As Object
    Dim ErrorArray_111(256, 256), ErrorArray_112(256, 256), ErrorArray_113(256, 256), ErrorArray_114(256, 256), ErrorArray_115(256, 256), ErrorArray_116(256, 256), ErrorArray_117(256, 256), ErrorArray_118(256, 256), ErrorArray_119(256, 256), ErrorArray_120(256, 256) As Object
    Dim ErrorArray_121(256, 256), ErrorArray_122(256, 256), ErrorArray_123(256, 256), ErrorArray_124(256, 256), ErrorArray_125(256, 256), ErrorArray_126(256, 256), ErrorArray_127(256, 256), ErrorArray_128(256, 256), ErrorArray_129(256, 256), ErrorArray_130(256, 256) As Object
    ''' <summary>
    ''' The tables are separate named fields rather than one jagged or three-dimensional array, so
    ''' no index selects among them, and code that chooses a table by its number must name that
    ''' field directly.
    ''' </summary>
    Dim ErrorArray_131(256, 256), ErrorArray_132(256, 256), ErrorArray_133(256, 256), ErrorArray_134(256, 256), ErrorArray_135(256, 256), ErrorArray_136(256, 256), ErrorArray_137(256, 256), ErrorArray_138(256, 256), ErrorArray_139(256, 256), ErrorArray_140(256, 256) As Object
    Dim ErrorArray_141(256, 256), ErrorArray_142(256, 256), ErrorArray_143(256, 256), ErrorArray_144(256, 256), ErrorArray_145(256, 256), ErrorArray_146(256, 256), ErrorArray_147(256, 256), ErrorArray_148(256, 256), ErrorArray_149(256, 256), ErrorArray_150(256, 256) As Object
    Dim ErrorArray_151(256, 256), ErrorArray_152(256, 256), ErrorArray_153(256, 256), ErrorArray_154(256, 256), ErrorArray_155(256, 256), ErrorArray_156(256, 256), ErrorArray_157(256, 256), ErrorArray_158(256, 256), ErrorArray_159(256, 256), ErrorArray_160(256, 256) As Object
    Dim ErrorArray_161(256, 256), ErrorArray_162(256, 256), ErrorArray_163(256, 256), ErrorArray_164(256, 256), ErrorArray_165(256, 256), ErrorArray_166(256, 256), ErrorArray_167(256, 256), ErrorArray_168(256, 256), ErrorArray_169(256, 256), ErrorArray_170(256, 256) As Object
    Dim ErrorArray_171(256, 256), ErrorArray_172(256, 256), ErrorArray_173(256, 256), ErrorArray_174(256, 256), ErrorArray_175(256, 256), ErrorArray_176(256, 256), ErrorArray_177(256, 256), ErrorArray_178(256, 256), ErrorArray_179(256, 256), ErrorArray_180(256, 256) As Object
    Dim ErrorArray_181(256, 256), ErrorArray_182(256, 256), ErrorArray_183(256, 256), ErrorArray_184(256, 256), ErrorArray_185(256, 256), ErrorArray_186(256, 256), ErrorArray_187(256, 256), ErrorArray_188(256, 256), ErrorArray_189(256, 256), ErrorArray_190(256, 256) As Object
    Dim ErrorArray_191(256, 256), ErrorArray_192(256, 256), ErrorArray_193(256, 256), ErrorArray_194(256, 256), ErrorArray_195(256, 256), ErrorArray_196(256, 256), ErrorArray_197(256, 256), ErrorArray_198(256, 256), ErrorArray_199(256, 256), ErrorArray_200(256, 256) As Object
    Dim ErrorArray_201(256, 256), ErrorArray_202(256, 256), ErrorArray_203(256, 256), ErrorArray_204(256, 256), ErrorArray_205(256, 256), ErrorArray_206(256, 256), ErrorArray_207(256, 256), ErrorArray_208(256, 256), ErrorArray_209(256, 256), ErrorArray_210(256, 256) As Object
    Dim ErrorArray_211(256, 256), ErrorArray_212(256, 256), ErrorArray_213(256, 256), ErrorArray_214(256, 256), ErrorArray_215(256, 256), ErrorArray_216(256, 256), ErrorArray_217(256, 256), ErrorArray_218(256, 256), ErrorArray_219(256, 256), ErrorArray_220(256, 256) As Object
    Dim ErrorArray_221(256, 256), ErrorArray_222(256, 256), ErrorArray_223(256, 256), ErrorArray_224(256, 256), ErrorArray_225(256, 256), ErrorArray_226(256, 256), ErrorArray_227(256, 256), ErrorArray_228(256, 256), ErrorArray_229(256, 256), ErrorArray_230(256, 256) As Object
    Dim ErrorArray_231(256, 256), ErrorArray_232(256, 256), ErrorArray_233(256, 256), ErrorArray_234(256, 256), ErrorArray_235(256, 256), ErrorArray_236(256, 256), ErrorArray_237(256, 256), ErrorArray_238(256, 256), ErrorArray_239(256, 256), ErrorArray_240(256, 256) As Object
    Dim ErrorArray_241(256, 256), ErrorArray_242(256, 256), ErrorArray_243(256, 256), ErrorArray_244(256, 256), ErrorArray_245(256, 256), ErrorArray_246(256, 256), ErrorArray_247(256, 256), ErrorArray_248(256, 256), ErrorArray_249(256, 256), ErrorArray_250(256, 256) As Object
    ''' <summary>
    ''' The series stops at ErrorArray_256, which gives 256 tables numbered 1 to 256 and no
    ''' ErrorArray_0. Across all of them that is 256 × 66,049 = 16,908,544 Object slots, allocated
    ''' eagerly every time a Form1 is constructed, whether or not the tables are later filled.
    ''' </summary>
    Dim ErrorArray_251(256, 256), ErrorArray_252(256, 256), ErrorArray_253(256, 256), ErrorArray_254(256, 256), ErrorArray_255(256, 256), ErrorArray_256(256, 256) As Object

    ''' <summary>
    ''' By the time this body runs, the field initializers above have already allocated every array,
    ''' so nothing InitializeComponent triggers can see an unallocated table.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call. On the finalizer path it is False,
        ' and other managed objects must not be touched there, so the container is skipped. The
        ' null check covers a form whose designer created no components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths and after the container has been released, so the
        ' window handle and the base form's resources are freed last.
        MyBase.Dispose(disposing)
    End Sub

End Class
