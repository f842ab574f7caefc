/*
 * Holds one listing as a flat row of thirty fields and moves it between the database layer,
 * exports and text. The F_ constants serve as column names: setValue switches on them, and
 * exportFields lists them in a fixed order. exportFields, fieldValues and exportValues all use
 * that same index order, so the name at position i belongs with the value at position i. The name
 * array is static and shared by every instance. The value buffer belongs to each instance and is
 * reused on every call.
 */
using System;
using System.Linq;
using System.Text;
using welsarel.model.entity;
using welsarel.utils;

namespace flipstatpro.model.entity
{
    public class Listing : IEntity<string>
    {
        /// <summary>
        /// These column-name strings are the only keys setValue recognizes; any other name passed
        /// to it is ignored.
        /// </summary>
        public const string F_ID = "ID";
        public const string F_CATEGORY_ID = "CATEGORY_ID";
        public const string F_TITLE = "TITLE";
        public const string F_WEBSITE_URL = "URL";
        public const string F_FLIPPA_URL = "FLIPPA_URL";
        public const string F_PRICE = "PRICE";
        public const string F_BIN_PRICE = "BIN_PRICE";
        public const string F_IS_BUY_NOW = "IS_BUYNOW";
        public const string F_SELLER = "SELLER";
        public const string F_SELLER_URL = "SELLER_URL";
        public const string F_BIDS = "BIDS";
        public const string F_DATE_EST = "DATE_EST";
        public const string F_DAY_OLD = "DAY_OLD";
        public const string F_DATE_SOLD = "DATE_SOLD";
        public const string F_REVENUE = "REVENUE";
        public const string F_PROFIT = "PROFIT";
        public const string F_IS_ADVERTISING_SALES = "IS_ADVERTISING_SALES";
        public const string F_IS_PRODUCT_SALES = "IS_PRODUCT_SALES";
        public const string F_IS_AFFILIATE_INCOME = "IS_AFFILIATE_INCOME";

        public const string F_PAGE_VIEW = "PAGE_VIEW";
        public const string F_UNIQUE_VISITOR = "UNIQUE_VISITOR";
        public const string F_PAGE_RANK = "PAGE_RANK";
        public const string F_ALEXA_RANK = "ALEXA_RANK";
        public const string F_SEMRUSH_RANK = "SEMRUSH_RANK";
        public const string F_SEMRUSH_KEYWORDS = "SEMRUSH_KEYWORDS";
        public const string F_GOOGLE_BACKLINK = "GOOGLE_BACKLINK";
        public const string F_MAJESTIC_BACKLINK = "MAJESTIC_BACKLINK";
        public const string F_CONTENT_UNIQUE = "CONTENT_UNIQUE";
        public const string F_DESIGN_UNIQUE = "DESIGN_UNIQUE";

        public const string F_LAST_UPDATE_TIME = "LAST_UPDATE_TIME";

        private string _id;
        private int _categoryId;
        private string _title;
        private string _websiteUrl;
        private string _flippaUrl;
        private double _price;
        private double _binPrice;
        private bool _isBuyNow;

        private string _seller;
        private string _sellerUrl;
        private int _bids;
        /// <summary>
        /// Dates and the update time are stored as long values and become DateTime only through
        /// Utils.dateTime. A value of 0 means "not set" when exporting.
        /// </summary>
        private long _dateEstablished;
        private long _dayOld;
        private long _dateSold;
        private double _revenue;
        private double _profit;

        private bool _isProductSales;
        private bool _isAdvertisingSales;
        private bool _isAffiliateIncome;

        private int _pageView;
        private int _uniqueVisitor;
        private int _pageRank;
        private int _alexaRank;
        private int _semrushRank;
        private int _semrushKeywords;
        private int _googleLink;
        private int _majesticLink;
        private string _contentUnique;
        private string _designUnique;

        private long _lastUpdateTime;

        /// <summary>
        /// Plain properties with no checks; the same backing fields feed fieldValues, exportValues
        /// and setValue directly.
        /// </summary>
        public string Id { get { return _id; } set { _id = value; } }
        public int CategoryId { get { return _categoryId; } set { _categoryId = value; } }
        public string Title { get { return _title; } set { _title = value; } }
        public string WebsiteUrl { get { return _websiteUrl; } set { _websiteUrl = value; } }
        public string FlippaUrl { get { return _flippaUrl; } set { _flippaUrl = value; } }
        public double Price { get { return _price; } set { _price = value; } }
        public double BinPrice { get { return _binPrice; } set { _binPrice = value; } }
        public bool IsBuyNow { get { return _isBuyNow; } set { _isBuyNow = value; } }

        public string Seller { get { return _seller; } set { _seller = value; } }

        public string SellerUrl { get { return _sellerUrl; } set { _sellerUrl = value; } }

        public int Bids { get { return _bids; } set { _bids = value; } }

        public long DateEstablished { get { return _dateEstablished; } set { _dateEstablished = value; } }

        public long DayOld { get { return _dayOld; } set { _dayOld = value; } }

        public long DateSold { get { return _dateSold; } set { _dateSold = value; } }

        public double Revenue { get { return _revenue; } set { _revenue = value; } }

        public double Profit { get { return _profit; } set { _profit = value; } }

        public bool IsProductSales { get { return _isProductSales; } set { _isProductSales = value; } }
        public bool IsAdvertisingSales { get { return _isAdvertisingSales; } set { _isAdvertisingSales = value; } }
        public bool IsAffiliateIncome { get { return _isAffiliateIncome; } set { _isAffiliateIncome = value; } }

        public int PageView { get { return _pageView; } set { _pageView = value; } }

        public int UniqueVisitor { get { return _uniqueVisitor; } set { _uniqueVisitor = value; } }

        public int PageRank { get { return _pageRank; } set { _pageRank = value; } }

        public int AlexaRank { get { return _alexaRank; } set { _alexaRank = value; } }

        public int SemrushRank { get { return _semrushRank; } set { _semrushRank = value; } }

        public int SemrushKeywords { get { return _semrushKeywords; } set { _semrushKeywords = value; } }

        public int GoogleLink { get { return _googleLink; } set { _googleLink = value; } }

        public int MajesticLink { get { return _majesticLink; } set { _majesticLink = value; } }

        public string ContentUnique { get { return _contentUnique; } set { _contentUnique = value; } }

        public string DesignUnique { get { return _designUnique; } set { _designUnique = value; } }

        public long LastUpdateTime { get { return _lastUpdateTime; } set { _lastUpdateTime = value; } }

        public Listing()
        {
         
        }

        /// <summary>
        /// The array is shared by all instances and filled only by exportFields; its thirty slots
        /// must match the thirty assignments there.
        /// </summary>
        private static string[] _fields = new string[30];
        /// <summary>
        /// Each instance has one buffer, and fieldValues overwrites it in place on every call. An
        /// array returned earlier therefore changes when fieldValues runs again. Its size must
        /// match the thirty assignments there.
        /// </summary>
        private object[] _values = new object[30];
       

        /// <summary>
        /// Returns the same static array as exportFields, so column names line up by index with
        /// fieldValues.
        /// </summary>
        public string[] fields()
        {
            return exportFields();
        }

        /// <summary>
        /// Builds a new array on each call, in exportFields order, with display-ready values. The
        /// category id is replaced by its name, and dates are formatted. Date fields equal to 0
        /// become empty strings. For example, _categoryId 2 becomes "Starter Sites" and _dateSold 0
        /// becomes "", while a nonzero _lastUpdateTime is formatted as "MM/dd/yyyy HH:mm:ss".
        /// </summary>
        public object[] exportValues()
        {
            return new object[] {_id, 
                        CategoryType.getName(_categoryId),
                        _title, 
                        _websiteUrl, 
                        _flippaUrl, 
                        _price, 
                        _binPrice, 
                        _isBuyNow, 
                        _seller, 
                        _sellerUrl, 
                        _bids, 
                        _dateEstablished == 0 ? string.Empty : Utils.dateTime(_dateEstablished).ToString("MM/dd/yyyy"),
                        _dayOld,
                        _dateSold == 0 ? string.Empty : Utils.dateTime(_dateSold).ToString("MM/dd/yyyy"),
                        _revenue, 
                        _profit, 
                        _isProductSales, 
                        _isAdvertisingSales, 
                        _isAffiliateIncome, 
                        _pageView, 
                        _uniqueVisitor, 
                        _pageRank, 
                        _alexaRank, 
                        _semrushRank, 
                        _semrushKeywords, 
                        _googleLink,
                        _majesticLink,
                        _contentUnique,
                        _designUnique,
                        _lastUpdateTime == 0 ? string.Empty : Utils.dateTime(_lastUpdateTime).ToString("MM/dd/yyyy HH:mm:ss")
                       
            };
        }

        /// <summary>
        /// Copies the raw field values into the reused per-instance buffer in exportFields order
        /// and returns that buffer. The counter ends at 30, the buffer length. Unlike exportValues,
        /// it leaves the category id and the long timestamps unconverted.
        /// </summary>
        public object[] fieldValues()
        {
            var counter = 0;

            _values[counter++] = _id;
            _values[counter++] = _categoryId;
            _values[counter++] = _title;
            _values[counter++] = _websiteUrl;
            _values[counter++] = _flippaUrl;
            _values[counter++] = _price;
            _values[counter++] = _binPrice;
            _values[counter++] = _isBuyNow;
            _values[counter++] = _seller;
            _values[counter++] = _sellerUrl;
            _values[counter++] = _bids;
            _values[counter++] = _dateEstablished;
            _values[counter++] = _dayOld;
            _values[counter++] = _dateSold;
            _values[counter++] = _revenue;
            _values[counter++] = _profit;
            _values[counter++] = _isProductSales;
            _values[counter++] = _isAdvertisingSales;
            _values[counter++] = _isAffiliateIncome;
            _values[counter++] = _pageView;
            _values[counter++] = _uniqueVisitor;
            _values[counter++] = _pageRank;
            _values[counter++] = _alexaRank;
            _values[counter++] = _semrushRank;
            _values[counter++] = _semrushKeywords;
            _values[counter++] = _googleLink;
            _values[counter++] = _majesticLink;
            _values[counter++] = _contentUnique;
            _values[counter++] = _designUnique;
            _values[counter++] = _lastUpdateTime;

            return _values;
        }

        /// <summary>
        /// Returns _id, the value of the column that ListingDAO names as its key with pkField.
        /// </summary>
        public string pkValue()
        {
            return _id;
        }

        /// <summary>
        /// Assigns one field from a column name and a boxed value. Strings are read with "as", so a
        /// non-string value gives null with no exception. Numeric and boolean fields use a direct
        /// unboxing cast, which needs the exact boxed type: a boxed long for F_CATEGORY_ID, or null
        /// for any value-type field, throws. The catch below absorbs that exception, so the field
        /// keeps its previous value.
        /// </summary>
        public void setValue(string field, object value)
        {
            try
            {
                switch (field)
                {
                    case F_ID:
                        _id = value as string;
                        break;
                    case F_CATEGORY_ID:
                        // The unboxing cast succeeds only for a boxed int; a boxed long or short
                        // throws InvalidCastException.
                        _categoryId = (int)value;
                        break;
                    case F_TITLE:
                        _title = value as string;
                        break;
                    case F_WEBSITE_URL:
                        _websiteUrl = value as string;
                        break;
                    case F_FLIPPA_URL:
                        _flippaUrl = value as string;
                        break;
                    case F_PRICE:
                        _price = (double)value;
                        break;
                    case F_BIN_PRICE:
                        _binPrice = (double)value;
                        break;
                    case F_IS_BUY_NOW:
                        _isBuyNow = (bool)value;
                        break;
                    case F_SELLER:
                        _seller = value as string;
                        break;
                    case F_SELLER_URL:
                        _sellerUrl = value as string;
                        break;
                    case F_BIDS:
                        _bids = (int)value;
                        break;
                    case F_DATE_EST:
                        // The date fields need a boxed long; a boxed int here throws and leaves
                        // the old value in place.
                        _dateEstablished = (long)value;
                        break;
                    case F_DAY_OLD:
                        _dayOld = (long)value;
                        break;
                    case F_DATE_SOLD:
                        _dateSold = (long)value;
                        break;
                    case F_REVENUE:
                        _revenue = (double)value;
                        break;
                    case F_PROFIT:
                        _profit = (double)value;
                        break;
                    case F_IS_PRODUCT_SALES:
                        _isProductSales = (bool)value;
                        break;
                    case F_IS_ADVERTISING_SALES:
                        _isAdvertisingSales = (bool)value;
                        break;
                    case F_IS_AFFILIATE_INCOME:
                        _isAffiliateIncome = (bool)value;
                        break;
                    case F_PAGE_VIEW:
                        _pageView = (int)value;
                        break;
                    case F_UNIQUE_VISITOR:
                        _uniqueVisitor = (int)value;
                        break;
                    case F_PAGE_RANK:
                        _pageRank = (int)value;
                        break;
                    case F_ALEXA_RANK:
                        _alexaRank = (int)value;
                        break;
                    case F_SEMRUSH_RANK:
                        _semrushRank = (int)value;
                        break;
                    case F_SEMRUSH_KEYWORDS:
                        _semrushKeywords = (int)value;
                        break;
                    case F_GOOGLE_BACKLINK:
                        _googleLink = (int)value;
                        break;
                    case F_MAJESTIC_BACKLINK:
                        _majesticLink = (int)value;
                        break;
                    case F_CONTENT_UNIQUE:
                        _contentUnique = value as String;
                        break;
                    case F_DESIGN_UNIQUE:
                        _designUnique = value as String;
                        break;
                    case F_LAST_UPDATE_TIME:
                        _lastUpdateTime = (long)value;
                        break;
                }
            }
            catch (Exception ex) {
                ex.ToString();
            }

        }

        /// <summary>
        /// Produces "{NAME:value,...}". It first calls fieldValues to refresh _values, then pairs
        /// each entry by index with the static _fields array that exportFields fills. For example,
        /// with exportFields already called, it starts with "{ID:abc,CATEGORY_ID:2," and so on.
        /// </summary>
        public override string ToString()
        {
            var buff = new StringBuilder("{");

            fieldValues();

            for (int i = 0; i < _fields.Length; i++ )
            {
                buff.Append(_fields[i]).Append(":").Append(_values[i]);
                // A comma goes between entries but not after the last one, so the closing brace
                // follows the final value directly.
                if (i < _fields.Length - 1)
                    buff.Append(",");
            }

            buff.Append("}");

            return buff.ToString();
        }

        /// <summary>
        /// Writes the thirty column names into the shared static array on every call and returns
        /// that same array instance. The order here defines the index order that fieldValues and
        /// exportValues follow.
        /// </summary>
        public static string[] exportFields()
        {

            var counter = 0;

            _fields[counter++] = F_ID;
            _fields[counter++] = F_CATEGORY_ID;
            _fields[counter++] = F_TITLE;
            _fields[counter++] = F_WEBSITE_URL;
            _fields[counter++] = F_FLIPPA_URL;
            _fields[counter++] = F_PRICE;
            _fields[counter++] = F_BIN_PRICE;
            _fields[counter++] = F_IS_BUY_NOW;
            _fields[counter++] = F_SELLER;
            _fields[counter++] = F_SELLER_URL;
            _fields[counter++] = F_BIDS;
            _fields[counter++] = F_DATE_EST;
            _fields[counter++] = F_DAY_OLD;
            _fields[counter++] = F_DATE_SOLD;
            _fields[counter++] = F_REVENUE;
            _fields[counter++] = F_PROFIT;
            _fields[counter++] = F_IS_PRODUCT_SALES;
            _fields[counter++] = F_IS_ADVERTISING_SALES;
            _fields[counter++] = F_IS_AFFILIATE_INCOME;
            _fields[counter++] = F_PAGE_VIEW;
            _fields[counter++] = F_UNIQUE_VISITOR;
            _fields[counter++] = F_PAGE_RANK;
            _fields[counter++] = F_ALEXA_RANK;
            _fields[counter++] = F_SEMRUSH_RANK;
            _fields[counter++] = F_SEMRUSH_KEYWORDS;
            _fields[counter++] = F_GOOGLE_BACKLINK;
            _fields[counter++] = F_MAJESTIC_BACKLINK;
            _fields[counter++] = F_CONTENT_UNIQUE;
            _fields[counter++] = F_DESIGN_UNIQUE;
            _fields[counter++] = F_LAST_UPDATE_TIME;

            return _fields;
        }
    }
}
