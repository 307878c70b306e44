''' <summary>
''' Plain record for one tire: the constructor fills every field, and each property reads or
''' replaces one field with no checks, so empty strings, Nothing or negative numbers pass through
''' unchanged.
''' </summary>
Public Class clsReifen

    Dim m_Fabrikat As String
    Dim m_Profil As String
    Dim m_Größe As String
    Dim m_WertSpeedIndex As Integer
    Dim m_LastIndex As Integer
    Dim m_RF As String
    Dim m_SealReifen As String
    Dim m_AnzahlReifen As Integer
    Dim m_Rang As Integer


    ''' <summary>
    ''' Argument order matters because neighbours share a type: the two Integers WertSpeedIndex and
    ''' LastIndex come before RF, and SealReifen comes before AnzahlReifen, so swapped arguments
    ''' compile without any warning.
    ''' </summary>
    Public Sub New(ByVal p_Reifen As String, ByVal p_Profil As String, ByVal p_Größe As String,
        ByVal p_WertSpeedIndex As Integer, ByVal p_LastIndex As Integer, ByVal p_RF As String,
        ByVal p_SealReifen As String, ByVal p_AnzahlReifen As Integer)

        ' The first argument p_Reifen is stored as Fabrikat; there is no separate Reifen member.
        m_Fabrikat = p_Reifen
        m_Profil = p_Profil
        m_Größe = p_Größe
        m_WertSpeedIndex = p_WertSpeedIndex
        m_LastIndex = p_LastIndex
        m_RF = p_RF
        m_SealReifen = p_SealReifen
        m_AnzahlReifen = p_AnzahlReifen

    End Sub

    Property Fabrikat() As String
        Get
            Return m_Fabrikat
        End Get
        Set(ByVal Value As String)
            m_Fabrikat = Value
        End Set
    End Property

    Property Profil() As String
        Get
            Return m_Profil
        End Get
        Set(ByVal Value As String)
            m_Profil = Value
        End Set
    End Property

    Property Größe() As String
        Get
            Return m_Größe
        End Get
        Set(ByVal Value As String)
            m_Größe = Value
        End Set
    End Property

    ''' <summary>
    ''' Speed and load index are kept as Integers, unlike the String members, and read 0 when 0 was
    ''' passed.
    ''' </summary>
    Property WertSpeedIndex() As Integer
        Get
            Return m_WertSpeedIndex
        End Get
        Set(ByVal Value As Integer)
            m_WertSpeedIndex = Value
        End Set
    End Property

    Property LastIndex() As Integer
        Get
            Return m_LastIndex
        End Get
        Set(ByVal Value As Integer)
            m_LastIndex = Value
        End Set
    End Property

    Property RF() As String
        Get
            Return m_RF
        End Get
        Set(ByVal Value As String)
            m_RF = Value
        End Set
    End Property

    ''' <summary>
    ''' Number of tires for this record, stored as given with no range check.
    ''' </summary>
    Property AnzahlReifen() As Integer
        Get
            Return m_AnzahlReifen
        End Get
        Set(ByVal Value As Integer)
            m_AnzahlReifen = Value
        End Set
    End Property

    Property SealReifen() As String
        Get
            Return m_SealReifen
        End Get
        Set(ByVal Value As String)
            m_SealReifen = Value
        End Set
    End Property

End Class
