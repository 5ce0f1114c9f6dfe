Imports System.IO
Imports Xunit

''' <summary>The rules of the two suspect tables that verification and review rest on.</summary>
Public Class HashTests
    <Fact>
    Public Sub ProHashKeepsTheFirstValueSkipsRepeatsAndSortsByTheLeadingNumber()
        Dim objHash As New clsProHash
        objHash.SetProHashTable("0*1*B1*a.tif", "10*20*110*40*80*123-45-6789")
        objHash.SetProHashTable("0*1*B1*a.tif", "1*1*1*1*1*x")
        ' The same box under another number of the same page and file is not stored again.
        objHash.SetProHashTable("7*1*B1*a.tif", "10*20*110*40*80*123-45-6789")
        objHash.SetProHashTable("10*1*B1*a.tif", "5*5*50*50*30*b")
        objHash.SetProHashTable("2*1*B1*a.tif", "6*6*60*60*95*c")
        Assert.Equal(3, objHash.GetHashCount("*1*B1*a.tif", False))
        Assert.Equal(80, objHash.GetConfid("0*1*B1*a.tif"))
        objHash.HashArray("*1*B1*a.tif")
        Assert.Equal(New String() {"0*1*B1*a.tif", "2*1*B1*a.tif", "10*1*B1*a.tif"}, objHash.SortedArry)
        ' A deleted entry keeps its key with an empty value: it is counted, but no longer sorted.
        objHash.DeleteFromHash("2*1*B1*a.tif")
        objHash.SetProHashTable("2*1*B1*a.tif", "6*6*60*60*95*c")
        Assert.Equal("", objHash.GetCoordies("2*1*B1*a.tif"))
        Assert.Equal(3, objHash.GetHashCount("*1*B1*a.tif", False))
        objHash.HashArray("*1*B1*a.tif")
        Assert.Equal(New String() {"0*1*B1*a.tif", "10*1*B1*a.tif"}, objHash.SortedArry)
    End Sub

    <Fact>
    Public Sub ProHashModifiesAMovedBoxOrOnlyItsConfidenceAndRoundTripsThroughXml()
        Dim objHash As New clsProHash
        objHash.SetProHashTable("0*1*B1*a.tif", "1*2*3*4*5*6")
        Try
            AnnotationSelected = False
            objHash.ModifyHash("0*1*B1*a.tif", "7*8*9*10*11*12")
            Assert.Equal("1*2*3*4*11*12", objHash.GetCoordies("0*1*B1*a.tif"))
            AnnotationSelected = True
            objHash.ModifyHash("0*1*B1*a.tif", "7*8*9*10*90*ManuallySelected")
            Assert.Equal("7*8*9*10*90*ManuallySelected", objHash.GetCoordies("0*1*B1*a.tif"))
            ' A value that is not six fields long changes nothing.
            objHash.ModifyHash("0*1*B1*a.tif", "1*1*1*1*1")
            Assert.Equal("7*8*9*10*90*ManuallySelected", objHash.GetCoordies("0*1*B1*a.tif"))
        Finally
            AnnotationSelected = False
        End Try
        objHash.SetProHashTable("0*1*B2*b.tif", "1*1*2*2*50*x")
        ' The XML of one document leaves out the word and the other documents.
        Dim strXml As String = Path.Combine(NewFolder("hash"), "a.xml")
        objHash.FillDataSet("B1*a.tif").WriteXml(strXml)
        Dim objRead As New clsProHash
        objRead.ReadTempXml(strXml)
        Assert.Equal(1, objRead.GetHashCount("", True))
        Assert.Equal("7*8*9*10*90", objRead.GetCoordies("0*1*B1*a.tif"))
        objHash.RemoveFromHash("B1*a.tif")
        Assert.Equal(1, objHash.GetHashCount("", True))
        Assert.Equal("1*1*2*2*50*x", objHash.GetCoordies("0*1*B2*b.tif"))
    End Sub

    <Fact>
    Public Sub RevHashBlanksADocumentsAreasAndKeepsAStoredBoxOnlyForTheLabelGrowth()
        Dim objHash As New clsRevHash
        objHash.SetProHashTable("0*1*B1*a.tif", "10*20*110*60*90*ManuallySelected")
        objHash.SetProHashTable("1*1*B1*a.tif", "5*5*50*50*90*ManuallySelected")
        objHash.SetProHashTable("0*1*B2*b.tif", "5*5*50*50*90*ManuallySelected")
        ' 8 wider and 28 taller: the stored corners stay, the rest is taken.
        objHash.ModifyHash("0*1*B1*a.tif", "6*6*114*74*90*Moved")
        Assert.Equal("10*20*110*60*90*Moved", objHash.GetCoordies("0*1*B1*a.tif"))
        objHash.ModifyHash("0*1*B1*a.tif", "30*40*130*80*90*Moved")
        Assert.Equal("30*40*130*80*90*Moved", objHash.GetCoordies("0*1*B1*a.tif"))
        Assert.Null(objHash.GetCoordies("9*1*B1*a.tif"))
        objHash.RemoveFromHash("B1*a.tif")
        Assert.Equal(3, objHash.GetHashCount("", True))
        Assert.Equal(1, objHash.GetValidHashCount(""))
        Assert.Equal("", objHash.GetCoordies("1*1*B1*a.tif"))
    End Sub
End Class
