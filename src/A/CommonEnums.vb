' Declares enumerations shared across the namespace: four enums with one- or two-letter names, a
' hash algorithm choice, a text casing mode and a product identifier. Every underlying type is
' Integer except YJ, which is Short. HashAlgorithmKind and Product attach display strings through
' System.ComponentModel.DescriptionAttribute, which callers can read by reflection in place of the
' member names.
Namespace A

Friend Enum EJ As Integer

    A

    B

    C

End Enum

Public Enum YJ As Short

    A

    B

End Enum

Friend Enum PJ As Integer

    A

    B

    C

    D

    E

    ''' <summary>
    ''' This explicit value skips 5: A through E take 0 to 4, so F is 6 and no member has the value
    ''' 5.
    ''' </summary>
    F = 6

End Enum

Friend Enum DJ As Integer

    A

    B

End Enum

Public Enum HashAlgorithmKind As Integer

    ''' <summary>
    ''' Every value is pinned explicitly, so reordering members does not change them; the
    ''' Description text can differ from the member name, as SHA256 shows as SHA2-256.
    ''' </summary>
    <System.ComponentModel.Description("MD5")> MD5 = 0

    <System.ComponentModel.Description("SHA1")> SHA1 = 1

    <System.ComponentModel.Description("SHA2-256")> SHA256 = 2

    <System.ComponentModel.Description("SHA2-384")> SHA384 = 3

    <System.ComponentModel.Description("SHA2-512")> SHA512 = 4

    <System.ComponentModel.Description("RIPEMD-160")> RIPEMD160 = 5

End Enum

Friend Enum StringCase As Integer

    Unchanged

    Upper

    Lower

    Inverted

End Enum

''' <summary>
''' Values run implicitly from A = 0 through AB = 26, then jump: BB and CB take 30 and 31, and DB
''' restarts at 27, so DB, EB and FB fill 27 to 29 with no value shared.
''' </summary>
Friend Enum Product As Integer

    <System.ComponentModel.Description("the Product")> A = 0

    <System.ComponentModel.Description("Batch Image Processor 2010")> B

    <System.ComponentModel.Description("Batch Image Resizer")> C

    <System.ComponentModel.Description("Batch Image Watermarker")> D

    <System.ComponentModel.Description("Batch Image Enhancer")> E

    <System.ComponentModel.Description("Batch Image Converter")> F

    <System.ComponentModel.Description("Biorhythms Calculator")> G

    <System.ComponentModel.Description("Random Item Picker")> H

    <System.ComponentModel.Description("Database E-Mailer")> I

    <System.ComponentModel.Description("Batch Encoding Converter")> J

    <System.ComponentModel.Description("Streaming Video Downloader")> K

    <System.ComponentModel.Description("Color Picker Pro")> L

    <System.ComponentModel.Description("Password Generator")> M

    <System.ComponentModel.Description("Batch Image Colorer")> N

    <System.ComponentModel.Description("Batch Image Tools")> O

    <System.ComponentModel.Description("Batch Image Effects")> P

    <System.ComponentModel.Description("Batch Images")> Q

    <System.ComponentModel.Description("Batch Files")> R

    <System.ComponentModel.Description("Batch Text Encoding Converter")> S

    <System.ComponentModel.Description("Batch File Replace")> T

    <System.ComponentModel.Description("Batch RegEx")> U

    <System.ComponentModel.Description("Batch Hex Editor")> V

    <System.ComponentModel.Description("File Hash Generator")> W

    <System.ComponentModel.Description("Advanced File Finder")> X

    <System.ComponentModel.Description("Batch File Split & Join")> Y

    <System.ComponentModel.Description("Batch File Rename")> Z

    <System.ComponentModel.Description("Batch File Manager")> AB

    <System.ComponentModel.Description("Batch Text File Editor")> BB = 30

    <System.ComponentModel.Description("Batch File Encrypt")> CB

    <System.ComponentModel.Description("Batch File Copy & Backup")> DB = 27

    <System.ComponentModel.Description("Batch File XML & HTML")> EB

    <System.ComponentModel.Description("Batch File Duplicate Remover")> FB

    ''' <summary>
    ''' GB jumps to 41, so HB through JB take 42 to 44, and KB is pinned at 50, leaving 32 to 40 and
    ''' 45 to 49 unused.
    ''' </summary>
    <System.ComponentModel.Description("RegEx Assistant")> GB = 41

    <System.ComponentModel.Description("EZ Locked File Copy")> HB

    <System.ComponentModel.Description("Lister")> IB

    <System.ComponentModel.Description("EZ Text to MP3")> JB

    <System.ComponentModel.Description("Blogspot Image Downloader")> KB = 50

End Enum

End Namespace
