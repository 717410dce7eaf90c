''' <summary>
''' Hosts one SensorGroupPanel for a DataSource. Load runs the base load, then the source's
''' LoadData, once only. The constructor resets IsLoaded after SetItems.
''' </summary>
Public Class SourceStackPanel
    Inherits ItemStackPanel

    Private ReadOnly m_Source As DataSource
    Private ReadOnly m_Items() As CollapsiblePanel
    Public Sub New(ByVal source As DataSource)
        MyBase.New()
        Title = Localizator.SG.Tr(StringDecryptor.DecodeString("", 3), 1043)

        m_Source = source
        m_Items = New CollapsiblePanel(0) {}
        m_Items(0) = New SensorGroupPanel(m_Source)
        SetItems(m_Items)
        IsLoaded = False
    End Sub

    Public Overrides Sub Load()
        If IsLoaded Then Return

        MyBase.Load()
        m_Source.LoadData()
    End Sub
End Class
