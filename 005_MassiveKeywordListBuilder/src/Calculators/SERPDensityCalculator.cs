/*
 * Breaks an HTML page into lowercase word text for each section (title, meta description and
 * keywords, links, bold, body and headings) and counts how often single words, word pairs and word
 * triples occur in each section. parsePage has to run first: it builds a SERPPage whose section
 * strings are cleaned to space-separated words, and whose text field joins title, keywords,
 * description and body. The three counting methods read that SERPPage and add or update SERPWord
 * entries in a Hashtable the caller owns, keyed by word or phrase. Several pages can be counted
 * into one table, and a later page overwrites the counts of keys it shares with an earlier one.
 */
using System;
using System.Collections;
using System.Text.RegularExpressions;
using MassiveKeywordListBuilder.Items;
using MassiveKeywordListBuilder.Util;


namespace MassiveKeywordListBuilder.Calculators
{
    public class SERPDensityCalculator
    {
        public String name = "SERPDensityCalculator";
        /// <summary>
        /// minlength is the shortest word kept, and it also builds the regex that removes shorter
        /// words. minok is the fewest whole-word occurrences in page.text a word or phrase needs to
        /// be recorded.
        /// </summary>
        public int minlength = 3;
        public int minok = 2;
        private KNMassiveKWList mainform = null;

        public SERPDensityCalculator( KNMassiveKWList parentform)
        {
            this.mainform = parentform;
            // The constructor appends the instance hash code to name.
            name = name + this.GetHashCode();
        }

        // разбор текста страницы
        public SERPPage parsePage(String page, String url, bool is_main_url)
        {
            // удаление пробелов
            page = page.Replace("&nbsp", " ");
            // Entity names are replaced without their semicolon. The stray ';' left behind becomes
            // a space in the later non-word pass.
            page = page.Replace("&quot", " ");
            // Collapsing every whitespace run, newlines included, into one space lets the title
            // regex match a title that spanned line breaks.
            Regex rk = new Regex(@"\s+");
            page = rk.Replace(page, " ");

            String title = "";
            String realtitle = "";
            String description = "";
            String kw_meta = "";

            UtilStore store = new UtilStore();

            // загружаем основные TAG
            rk = new Regex(@"<title>(.*)</title>", RegexOptions.IgnoreCase | RegexOptions.Multiline);
            // The title search stops at the first closing title tag, found case-insensitively, so
            // the greedy (.*) cannot run on to a later one. If that tag is missing or sits at
            // index 0, the title stays empty.
            int ptitle_start = page.ToLower().IndexOf("</title>");
            Match m = null;
            if (ptitle_start > 0)
            {
                m = rk.Match(page, 0, ptitle_start + "</title>".Length);
                if (m.Success)
                {
                    title = m.Groups[1].Value;
                }
            }
            String href = "";

            // загружаем ссылки
            ArrayList v = my_preg_match_all_ignore_case("<a", "</a>", page);
            // Anchors are collected before the page is lowercased and are joined with spaces. href
            // is lowercased later, when it is assigned.
            href = store.implode(" ", v);// преобразуем в одну строку
            // From here on every tag and meta pattern is matched case-sensitively against
            // lowercase text, which is why they are written in lowercase.
            page = page.ToLower();
            // удаляем script и css
            page = store.DeleteAllBetween(page, "<script", "</script>");
            page = store.DeleteAllBetween(page, "<style>", "</style>");

            // realtitle keeps the original case. Only the lowercase copy is cleaned and counted.
            realtitle = title;
            title = title.ToLower();
            // load description
            rk = new Regex("<meta name=\"description\" content=\"([^\\\"]+)\"", RegexOptions.Singleline);
            m = rk.Match(page);
            if (m.Success)
            {
                description = m.Groups[1].Value;
            }
            //load kw_meta
            rk = new Regex("<meta name=\"keywords\" content=\"([^\\\"]+)\"", RegexOptions.Singleline);
            m = rk.Match(page);
            if (m.Success)
            {
                kw_meta = m.Groups[1].Value;
            }

            // Each section is every matching element joined by spaces and reduced to lowercase
            // words. "<b>" includes its bracket so that <body> and <br> do not count as bold,
            // while "<body" and "<h1" work as prefixes so that tags with attributes still match.
            String b = getTypeSpecificContent("<b>", "</b>", page);
            String body = getTypeSpecificContent("<body", "</body>", page);
            String h1 = getTypeSpecificContent("<h1", "</h1>", page);
            String h2 = getTypeSpecificContent("<h2", "</h2>", page);
            String h3 = getTypeSpecificContent("<h3", "</h3>", page);
            String h4 = getTypeSpecificContent("<h4", "</h4>", page);
            String h5 = getTypeSpecificContent("<h5", "</h5>", page);

            // h3, h4 and h5 share one field. The Trim calls keep empty parts from adding edge
            // spaces.
            String h345 = (h3 + " " + h4).Trim() + " " + h5;
            h345 = h345.Trim();

            SERPPage serppage = new SERPPage();
            
            serppage.realtitle = realtitle;
            serppage.title = getOnlyText(title);
            serppage.description = getOnlyText(description);
            serppage.keywords = getOnlyText(kw_meta);
            serppage.h1 = getOnlyText(h1);
            serppage.h2 = getOnlyText(h2);
            serppage.h345 = getOnlyText(h345);
            serppage.a = getOnlyText(href.ToLower());
            serppage.b = getOnlyText(b);
            serppage.body = getOnlyText(body);
            // text is made of the same four sections that make up SERPWord.total, and every found
            // count is measured against it.
            serppage.text = serppage.title + " " + serppage.keywords + " " + serppage.description + " " + serppage.body;
            serppage.text = serppage.text.Replace("  ", " ").Trim();


            return serppage;
        }

        /// <summary>
        /// Collects every block from start to the next end marker and reduces it to lowercase
        /// words. Putting a space after each '&gt;' keeps words from neighbouring tags apart once
        /// the tags are stripped. Every non-word run then becomes one space, and words of 1 to
        /// minlength-1 characters are removed. Example with minlength 3: " an old map " becomes
        /// "old map".
        /// </summary>
        private String getTypeSpecificContent(String start, String end, String text)
        {
            ArrayList v = my_preg_match_all(start, end, text);
            UtilStore store = new UtilStore();
            String res = store.implode(" ", v);
            res = res.Replace(">", "> ");
            res = store.StripTags(res);
            res = res.ToLower();
            Regex r = new Regex(@"[^\w]+", RegexOptions.Multiline);
            res = r.Replace(res, " ");
            r = new Regex(@"\s\w{1," + (minlength - 1) + @"}\s", RegexOptions.Multiline);
            res = r.Replace(res, " ");//минимум на 3 буквы
            r = new Regex(@"\s+", RegexOptions.Multiline);
            res = r.Replace(res, " ");
            res = res.Trim();
            return res;
        }
        /// <summary>
        /// Cleans any section string. It blanks entities and line breaks, cuts out script, style
        /// and option blocks, strips tags, and applies the same word-only and short-word rules as
        /// getTypeSpecificContent.
        /// </summary>
        public String getOnlyText(String text)
        {
            text = text.Replace("&nbsp", " ");
            text = text.Replace("&quot", " ");
            text = text.Replace("\n", " ");
            text = text.Replace("\r", " ");

            ArrayList all = my_preg_match_all("<script", "</script>", text);
            foreach (String s in all)
            {
                // Replace removes every occurrence of the captured block's text, not only the one
                // that was found.
                text = text.Replace(s, " ");
            }
            all = my_preg_match_all("<style", "</style>", text);
            foreach (String s in all)
            {
                text = text.Replace(s, " ");
            }
            all = my_preg_match_all("<option", "</option>", text);
            foreach (String s in all)
            {
                text = text.Replace(s, " ");
            }

            UtilStore store = new UtilStore();

            text = store.StripTags(text);
            Regex r = new Regex(@"[^\w]+", RegexOptions.Multiline);
            text = r.Replace(text, " ");
            // The pattern uses up the spaces on both sides, so of two adjacent short words only
            // the first goes: " to be here " becomes " be here ". A short word at the very start
            // or end has no space on one side and is kept, as in "an old" becoming "an old".
            r = new Regex(@"\s\w{1," + (minlength-1) + @"}\s", RegexOptions.Multiline);
            text = r.Replace(text, " ");//минимум на 3 буквы
            r = new Regex(@"\s+", RegexOptions.Multiline);
            text = r.Replace(text, " ").Trim();

            return text;
        }

        /// <summary>
        /// Collapses non-word runs and counts the single spaces. For "red, green blue", that is
        /// "red green blue", which gives 2.
        /// </summary>
        private int getNrWords(String text)
        {
            Regex r = new Regex(@"[^\w]+", RegexOptions.Multiline);
            text = r.Replace(text, " ").Trim();
            UtilStore store = new UtilStore();

            return store.StrCount(text, " ");
        }

        // Слова 1 уровня
        public void getWordCounts(SERPPage page, Hashtable htable)
        {
            //getting words
            String text = page.text;

            // Records each single word of page.text that has at least minlength characters and
            // occurs at least minok times as a whole word, with one SERPWord per word in htable.
            Regex r = new Regex(@"[^\w]+", RegexOptions.Multiline);
            text = r.Replace(text, " ").Trim();

            UtilStore store = new UtilStore();

            String[] words = text.Split(' ');
            Hashtable uniquewords = new Hashtable();
            for (int i = 0; i < words.Length; i++)
            {
                if (uniquewords[words[i]] == null)
                {
                    uniquewords.Add(words[i], words[i]);
                }
            }
            ArrayList words_array = new ArrayList(words);


            
            SERPWord serpword = null;

                // Every position is visited, repeats included, so a repeated word is looked up
                // again and gets the same counts.
                for (int i = 0; i < words_array.Count; i++)
            {
                String c = words_array[i].ToString(); //current

                // Spaces around both strings make this a whole-word count, as are the per-section
                // counts below.
                int nr = store.StrCount(" " + page.text + " ", " " + c + " ");
                // Example with minok 2 and minlength 3: "map" found three times is stored with
                // found 3. "an" is skipped for its length, and a long word seen only once is
                // skipped too.
                if ((nr >= minok) &&  (c.Length >= minlength))
                {
                    // An existing entry is reused and its counts are overwritten, not added to, so
                    // a second page replaces the first page's numbers for shared words.
                    if (htable[c] != null)
                        serpword = (SERPWord)htable[c];
                    else
                        serpword = new SERPWord();
                    serpword.word = c;
                    serpword.found = nr;

                    serpword.body = store.StrCount(" " + page.body + " ", " " + c + " ");
                    serpword.title = store.StrCount(" " + page.title + " ", " " + c + " ");
                    serpword.a = store.StrCount(" " + page.a + " ", " " + c + " ");
                    serpword.b = store.StrCount(" " + page.b + " ", " " + c + " ");
                    serpword.h1 = store.StrCount(" " + page.h1 + " ", " " + c + " ");
                    serpword.h2 = store.StrCount(" " + page.h2 + " ", " " + c + " ");
                    serpword.h345 = store.StrCount(" " + page.h345 + " ", " " + c + " ");
                    serpword.description = store.StrCount(" " + page.description + " ", " " + c + " ");
                    serpword.keywords = store.StrCount(" " + page.keywords + " ", " " + c + " ");

                    // total covers the four sections that form page.text. Links, bold and headings
                    // are kept as separate counts.
                    serpword.total = serpword.body + serpword.description + serpword.title + serpword.keywords;

                    if (htable[serpword.word] != null)
                        htable[serpword.word] = serpword;
                    else
                        htable.Add(serpword.word, serpword);
                }
            }
        }

        // Слова 2 уровня
        public void getWordPairCounts(SERPPage page, Hashtable htable)
        {
            //getting words
            String text = page.text;

            Regex r = new Regex(@"[^\w]+", RegexOptions.Multiline);
            text = r.Replace(text, " ").Trim();

            UtilStore store = new UtilStore();

            String[] words = text.Split(' ');
            ArrayList words_array = new ArrayList(words);
            // Short words are removed before pairing, so a pair can join words that were not next
            // to each other in the page. Such a pair only reaches minok if it also appears in that
            // form in text.
            int j = 0;
            while (j < words_array.Count)
            {
                if (words_array[j].ToString().Length < minlength)
                {
                    words_array.RemoveAt(j);
                }
                else
                {
                    j++;
                }
            }
            SERPWord serpword = null;

            // Pairs are taken without overlap. Words w0 to w4 give "w0 w1" and "w2 w3", and the
            // bound check skips the odd last word w4.
            for (int i = 0; i < words_array.Count; i += 2)
            {
                if (words_array.Count > i + 1)
                {
                    String c = words_array[i].ToString(); //current
                    c = c + " " + words_array[i + 1].ToString();

                    int nr = store.StrCount(" " + page.text + " ", " " + c + " ");
                    if ((nr >= minok) && (c.Length >= 2*minlength))
                    {
                        if (htable[c] != null)
                            serpword = (SERPWord)htable[c];
                        else
                            serpword = new SERPWord();
                        serpword.word = c;
                        serpword.found = nr;

                        serpword.body = store.StrCount(" " + page.body + " ", " " + c + " ");
                        serpword.title = store.StrCount(" " + page.title + " ", " " + c + " ");
                        serpword.a = store.StrCount(" " + page.a + " ", " " + c + " ");
                        serpword.b = store.StrCount(" " + page.b + " ", " " + c + " ");
                        serpword.h1 = store.StrCount(" " + page.h1 + " ", " " + c + " ");
                        serpword.h2 = store.StrCount(" " + page.h2 + " ", " " + c + " ");
                        serpword.h345 = store.StrCount(" " + page.h345 + " ", " " + c + " ");
                        serpword.description = store.StrCount(" " + page.description + " ", " " + c + " ");
                        serpword.keywords = store.StrCount(" " + page.keywords + " ", " " + c + " ");

                        serpword.total = serpword.body + serpword.description + serpword.title + serpword.keywords;

                        if (htable[serpword.word] != null)
                            htable[serpword.word] = serpword;
                        else
                            htable.Add(serpword.word, serpword);
                    }
                }
            }
        }

        // Слова 3 уровня
        public void getWordTripleCounts(SERPPage page, Hashtable htable)
        {
            //getting words
            String text = page.text;

            Regex r = new Regex(@"[^\w]+", RegexOptions.Multiline);
            text = r.Replace(text, " ").Trim();

            UtilStore store = new UtilStore();

            String[] words = text.Split(' ');
            ArrayList words_array = new ArrayList(words);
            int j = 0;
            while (j < words_array.Count)
            {
                if (words_array[j].ToString().Length < minlength)
                {
                    words_array.RemoveAt(j);
                }
                else
                {
                    j++;
                }
            }
            SERPWord serpword = null;
            // Triples are taken in steps of three without overlap. When only two words remain at
            // the end, the phrase is just that pair, which still has to meet the 3*minlength
            // limit. With minlength 3, "red fox" (7 characters) is dropped and "green grass" (11)
            // is kept.
            for (int i = 0; i < words_array.Count; i += 3)
            {
                if (words_array.Count > i + 1)
                {
                    String c = words_array[i].ToString(); //current
                    c = c + " " + words_array[i + 1].ToString();
                    if (words_array.Count > i + 2)
                    {
                        c = c + " " + words_array[i + 2].ToString();
                    }

                    int nr = store.StrCount(" " + page.text + " ", " " + c + " ");
                    if ((nr >= minok) && (c.Length >= 3*minlength))
                    {
                        if (htable[c] != null)
                            serpword = (SERPWord)htable[c];
                        else
                            serpword = new SERPWord();
                        serpword.word = c;
                        serpword.found = nr;

                        serpword.body = store.StrCount(" " + page.body + " ", " " + c + " ");
                        serpword.title = store.StrCount(" " + page.title + " ", " " + c + " ");
                        serpword.a = store.StrCount(" " + page.a + " ", " " + c + " ");
                        serpword.b = store.StrCount(" " + page.b + " ", " " + c + " ");
                        serpword.h1 = store.StrCount(" " + page.h1 + " ", " " + c + " ");
                        serpword.h2 = store.StrCount(" " + page.h2 + " ", " " + c + " ");
                        serpword.h345 = store.StrCount(" " + page.h345 + " ", " " + c + " ");
                        serpword.description = store.StrCount(" " + page.description + " ", " " + c + " ");
                        serpword.keywords = store.StrCount(" " + page.keywords + " ", " " + c + " ");

                        serpword.total = serpword.body + serpword.description + serpword.title + serpword.keywords;

                        if (htable[serpword.word] != null)
                            htable[serpword.word] = serpword;
                        else
                            htable.Add(serpword.word, serpword);
                    }
                }
            }
        }




        /// <summary>
        /// Cuts text into blocks that run from a start marker to the first end marker after it,
        /// matching case-sensitively. For "&lt;b&gt;x&lt;/b&gt;y&lt;b&gt;z" the result is just
        /// "&lt;b&gt;x&lt;/b&gt;", because the last start has no end after it, and that stops the
        /// scan.
        /// </summary>
        private ArrayList my_preg_match_all(String start, String end, String text)
        {
            ArrayList ret = new ArrayList();
            // The end marker is searched from the start's position, so an end marker that comes
            // before the start is not paired with it.
            while (text.IndexOf(start) >= 0 && text.IndexOf(end, text.IndexOf(start)) >= 0)
            {
                int pstart = text.IndexOf(start);
                text = text.Substring(pstart);
                int pend = text.IndexOf(end);
                String tag = text.Substring(0, pend + end.Length);
                // Cutting off the consumed block moves the scan forward each pass, so the loop
                // ends.
                text = text.Substring(pend + end.Length);
                ret.Add(tag);
            }
            return ret;
        }
        /// <summary>
        /// Works like my_preg_match_all but finds both markers in a lowercased copy while returning
        /// blocks in their original case, so the markers must be given in lowercase. For example,
        /// "&lt;A HREF=x&gt;Go&lt;/A&gt;" is found by "&lt;a" and "&lt;/a&gt;" and returned as
        /// written.
        /// </summary>
        private ArrayList my_preg_match_all_ignore_case(String start, String end, String text)
        {
            ArrayList ret = new ArrayList();
            while (text.ToLower().IndexOf(start) >= 0 && text.ToLower().IndexOf(end, text.ToLower().IndexOf(start)) >= 0)
            {
                int pstart = text.ToLower().IndexOf(start);
                text = text.Substring(pstart);
                int pend = text.ToLower().IndexOf(end);
                String tag = text.Substring(0, pend + end.Length);
                text = text.Substring(pend + end.Length);
                ret.Add(tag);
            }
            return ret;
        }


    }
}
