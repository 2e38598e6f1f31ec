' Shares one SiteFixture among all test classes in the "site" collection.
Imports Site
Imports Xunit

<CollectionDefinition("site")>
Public Class SiteCollection
    Implements ICollectionFixture(Of SiteFixture)
End Class
