' Writes the built-in British English language to the languages folder as an .afl file. Save fills
' a new Language object with its identity, one demo message and one dialog entry keyed on the main
' form's introduction menu, then writes it out. Setup has an empty body.
Namespace Common


    <Xml.Serialization.XmlType("FS.Main.Common.Languages")> _
    Friend NotInheritable Class Languages


#Region "Vars"

        Private Shared Available As FW.AppFramework.Languages.Languages

#End Region

#Region "Load/Save"

        Friend Shared Sub Setup()
        End Sub

        Friend Shared Sub Save(ByVal language As FW.AppFramework.Languages.Language)
            Dim inbuiltLanguage As New FW.AppFramework.Languages.Language With {.Name = "English (British)", .NameCode = "en-gb", .NameNative = "English (British)", .Author = "Sam Taylor", .AuthorWebsite = "https://product.example/"}

            'Add strings to the language.
            inbuiltLanguage.AddMessage("Demo", "SourceItemLimitReached", "The demo version of FileSieve only allows {$1} Source Items.||Would you like information on purchasing this software?")

            'Add dialog messages to the language
            inbuiltLanguage.AddDialog(Common.Forms.Main.cmdMenu_Introduction, "")

            'Finally, save the language as a file.
            inbuiltLanguage.Save(IO.Path.Combine(Startup.App.Locations.Path.Languages, "English (British).afl"))
        End Sub

#End Region


    End Class


End Namespace
