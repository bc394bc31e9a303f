' Holds the languages available to an App. Setup scans the app's languages folder for JSON files,
' loads each through Language.Load and keeps those that load, while Active holds whichever
' language the caller selects. The list is exposed read-only, so outside code changes it only by
' calling Setup again.
Imports FW.IO
Imports FW.IO.Directory.FileItems


Namespace AppFramework.Languages
Public NotInheritable Class Languages


#Region "Privates"
    Protected Friend _parent As App
    Protected Friend _active As Language
    Protected Friend _list As List(Of Language)

#End Region

    Public Sub New(parent As App)
        _parent = parent
        _list = New List(Of Language)
    End Sub

#Region "Properties"
    ''' <summary>
    ''' The parent application, passed in the constructor.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore()>
    <Xml.Serialization.XmlIgnore>
    <System.Runtime.Serialization.IgnoreDataMember()>
    Friend ReadOnly Property Parent As App
        Get
            Return _parent
        End Get
    End Property
    ''' <summary>
    ''' The active language.
    ''' </summary>
    Public Property Active As Language
        Get
            Return _active
        End Get
        Set(value As Language)
            _active = value
        End Set
    End Property

    ''' <summary>
    ''' The loaded languages.
    ''' </summary>
    Public ReadOnly Property List As ObjectModel.ReadOnlyCollection(Of Language)
        Get
            ' AsReadOnly wraps the live list, so a later Setup shows through a collection returned
            ' earlier.
            Return _list.AsReadOnly
        End Get
    End Property
#End Region

#Region "Internals"

    Protected Friend Sub Setup()
        ' Clearing first lets Setup run again without duplicates. Active is not reset, so it may
        ' still refer to a language no longer in the list.
        _list.Clear()
        Dim f = FW.IO.Directory.GetFiles(_parent.Locations.Path.Languages, FW.IO.Directory.SearchOptions.JsonOptions)
        ' The Integer count converts to Boolean, so any nonzero count is True.
        If f.Items.Count Then
            For Each item In f.Items
                Dim l = Language.Load(item)
                ' Files whose load returns Nothing are skipped rather than added.
                If l IsNot Nothing Then _list.Add(l)
            Next
        End If

    End Sub
#End Region

End Class
End Namespace
