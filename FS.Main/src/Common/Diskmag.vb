Imports FW.EasterEggs.Diskmag

Namespace Common
    ''' <summary>
    ''' The class keeps no state of its own. Its only member, Show, builds a magazine database in
    ''' memory and passes it to the Diskmag controller, so each call repeats the same work and
    ''' nothing carries over between calls.
    ''' </summary>
    <Xml.Serialization.XmlType("FS.Main.Common.Diskmag")>
    Friend NotInheritable Class Diskmag
        ''' <summary>
        ''' The magazine is built fresh on every call, so Published is always the moment it is
        ''' opened. The two articles appear in the order listed. Their bodies come from embedded
        ''' resources.
        ''' </summary>
        Friend Shared Sub Show()
            ' The whole Database, including both Article objects, is built in one nested
            ' initializer and passed straight in as the first argument, so this method keeps no
            ' reference to it. FS.Main.Forms.Main goes in as the second argument. To add or change
            ' an article, edit this list and its matching embedded resource together.
            FW.EasterEggs.Diskmag.Controller.Show(New FW.EasterEggs.Diskmag.Database With {
                                                  .Name = "Built-In",
                                                  .Published = DateTime.Now,
                                                  .Articles = New List(Of FW.EasterEggs.Diskmag.Article) From {
                                                  New FW.EasterEggs.Diskmag.Article With {
                                                      .Name = "What are you doing here?!",
                                                      .Category = "Editorial",
                                                      .Author = "nIGHTsHIFT",
                                                      .Body = My.Resources.diskmag_article_whatareyoudoinghere
                                                  },
                                                  New FW.EasterEggs.Diskmag.Article With {
                                                      .Name = "FileSieve 4 Development History",
                                                      .Category = "Article",
                                                      .Author = "nIGHTsHIFT",
                                                      .Body = My.Resources.diskmag_article_filesieve4development
                                                  }}}, FS.Main.Forms.Main
            )
        End Sub
    End Class
End Namespace
