using System.Linq;
using flipstatpro.model.dal;
using flipstatpro.model.entity;
using welsarel.model.entity;
using Xunit;

namespace flipstatpro.Tests
{
  public class ListingDAOTests
  {
    public ListingDAOTests()
    {
      TestDatabase.clear();
    }

    private static Listing listing(string id, string title)
    {
      return new Listing { Id = id, Title = title, CategoryId = CategoryType.STARTER_SITES };
    }

    [Fact]
    public void InsertOrReplaceAddsOnceAndPagesAreSelectedAndCounted()
    {
      for (int i = 1; i <= 25; i++)
        Assert.True(ListingDAO.instance.insertOrReplace(listing(i.ToString("00"), "site " + i)));
      Assert.True(ListingDAO.instance.insertOrReplace(listing("07", "renamed")));

      Assert.True(ListingDAO.instance.exist("07"));
      Assert.False(ListingDAO.instance.exist("26"));
      var filter = new EntityFilter(10) { Page = 3 };
      Assert.Equal(25, ListingDAO.instance.count(filter));
      Assert.Equal(new[] { "21", "22", "23", "24", "25" }, ListingDAO.instance.select(filter).Select(l => l.Id));
      filter.Page = 1;
      Assert.Equal("renamed", ListingDAO.instance.select(filter).Single(l => l.Id == "07").Title);
      filter.Page = 4;
      Assert.Empty(ListingDAO.instance.select(filter));
    }

    [Fact]
    public void EveryFieldOfAListingComesBackFromTheTableAsItWasStored()
    {
      var stored = new Listing
      {
        Id = "12345", CategoryId = CategoryType.ENDING_SOON, Title = "A \"quoted\" site", WebsiteUrl = "http://example.com",
        FlippaUrl = "https://flippa.com/12345-a-site", Price = 1234.5, BinPrice = 5000, IsBuyNow = true, Seller = "jane",
        SellerUrl = "https://flippa.com/users/jane", Bids = 7, DateEstablished = 1388534400000, DayOld = 365,
        DateSold = 1420070400000, Revenue = 99.9, Profit = 50.25, IsProductSales = true, IsAdvertisingSales = false,
        IsAffiliateIncome = true, PageView = 12345, UniqueVisitor = 2345, PageRank = 3, AlexaRank = 456789,
        SemrushRank = 98765, SemrushKeywords = 42, GoogleLink = 11, MajesticLink = 22, ContentUnique = "90%",
        DesignUnique = "Yes", LastUpdateTime = 1450000000123
      };
      object[] expected = (object[])stored.fieldValues().Clone();

      Assert.True(ListingDAO.instance.insertOrReplace(stored));
      Listing loaded = ListingDAO.instance.select(new EntityFilter(10)).Single();

      Assert.Equal(expected, loaded.fieldValues());
    }
  }
}
