' Enumerations, each backed by Byte, for MP3 stream and ID3v1 tag properties; the MPEG values
' follow the frame header's bit codes, so an extracted field can be cast directly.
Namespace Jalratia.Multimedia.MP3
#Region "ChannelModeEnum"
    Public Enum ChannelModeEnum As Byte
        Stereo = 0
        JointStereo = 1
        DualChannel = 2
        SingleChannel = 3
    End Enum
#End Region

#Region "EmphasisEnum"
    Public Enum EmphasisEnum As Byte
        None = 0
        MS5015 = 1
        Reserved = 2
        CCIT = 3
    End Enum
#End Region

#Region "EncodingEnum"
    Public Enum EncodingEnum As Byte
        CBR = 0
        VBR = 1
    End Enum
#End Region

#Region "ID3v1TagVersionEnum"
    Public Enum ID3v1TagVersionEnum As Byte
        Version10 = 10
        Version11 = 11
    End Enum
#End Region

#Region "LayerEnum"
    ''' <summary>
    ''' Codes run backwards: 1 is Layer III, 3 is Layer I.
    ''' </summary>
    Public Enum LayerEnum As Byte
        Reserved = 0
        LayerIII = 1
        LayerII = 2
        LayerI = 3
    End Enum
#End Region

#Region "MPEGVersionEnum"
    ''' <summary>
    ''' Code 0 is MPEG 2.5; code 1 is reserved.
    ''' </summary>
    Public Enum MPEGVersionEnum As Byte
        MPEG25 = 0
        Reserved = 1
        MPEG2 = 2
        MPEG1 = 3
    End Enum
#End Region

#Region "ProtectionEnum"
    ''' <summary>
    ''' Protection bit 0 means a CRC follows the header.
    ''' </summary>
    Public Enum ProtectionEnum As Byte
        CRC = 0
        None = 1
    End Enum
#End Region
End Namespace
