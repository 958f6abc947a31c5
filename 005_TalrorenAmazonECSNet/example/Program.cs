// The ASP.NET site's part: runs the request named on the command line for a locale and prints what
// comes back. Usage: EcsExample LOCALE cart ASIN ASIN | nodepath NODE | children NODE |
// similar ASIN | details ASIN, with "cache" at the end to go through the ASP.NET cache.
using System;
using System.Data;
using System.IO;
using System.Web;

class Program
{
	static object Make(string locale, string name)
	{
		return Activator.CreateInstance(typeof(Talroren.AmazonECSNet.US.Request).Assembly.GetType("Talroren.AmazonECSNet." + locale + "." + name));
	}

	static void Print(dynamic cart, dynamic lines)
	{
		if (lines != null)
			foreach (dynamic l in lines)
				Console.WriteLine("  {0} {1} x{2} {3}", l.CartItemId, l.ASIN, l.Quantity, l.Title);
		Console.WriteLine("  SubTotal {0}, PurchaseURL {1}", cart.SubTotal, cart.PurchaseURL);
	}

	static void Main(string[] args)
	{
		string locale = args[0], command = args[1];
		bool useCache = args[args.Length - 1] == "cache";
		if (useCache)
		{
			// What an ASP.NET host gives a page: the application's paths and a current request.
			string dir = AppDomain.CurrentDomain.BaseDirectory;
			AppDomain.CurrentDomain.SetData(".appPath", dir);
			AppDomain.CurrentDomain.SetData(".appVPath", "/");
			AppDomain.CurrentDomain.SetData(".hostingVirtualPath", "/");
			AppDomain.CurrentDomain.SetData(".hostingInstallDir", dir);
			HttpContext.Current = new HttpContext(new HttpRequest("", "http://localhost/", ""), new HttpResponse(TextWriter.Null));
		}
		dynamic r;
		switch (command)
		{
			case "cart":
				r = Make(locale, "CartRequest");
				Console.WriteLine("CreateCart " + args[2]);
				dynamic lines = r.CreateCart(args[2]);
				Print(r, lines);
				Console.WriteLine("AddToCart " + args[3]);
				Print(r, r.AddToCart(args[3]));
				Console.WriteLine("ModifyCart {0} to 2", lines[0].CartItemId);
				Print(r, r.ModifyCart(new string[] { lines[0].CartItemId }, new string[] { "2" }));
				Console.WriteLine("GetCart");
				Print(r, r.GetCart());
				Console.WriteLine("ClearCart");
				Print(r, r.ClearCart());
				break;
			case "nodepath":
			case "children":
				r = Make(locale, command == "nodepath" ? "NodePathRequest" : "NodeChildrenRequest");
				DataTable table = command == "nodepath" ? r.GetNodePath(args[2], useCache) : r.GetNodeChildren(args[2], useCache);
				if (table == null)
					Console.WriteLine("(none)");
				else
					foreach (DataRow row in table.Rows)
						Console.WriteLine("{0} {1}", row["NodeId"], row["NodeName"]);
				break;
			case "similar":
				r = Make(locale, "SimilarItemsRequest");
				foreach (dynamic item in r.GetSimilarItems(args[2], useCache).Item)
					Console.WriteLine("{0} {1} {2}", item.ASIN, item.ItemAttributes.Title, item.ItemAttributes.ListPrice.FormattedPrice);
				break;
			case "details":
				r = Make(locale, "ItemDetailsRequest");
				dynamic details = r.GetItemDetails(args[2], useCache);
				Console.WriteLine("{0} {1} {2}", details.ASIN, details.ItemAttributes.Title, details.ItemAttributes.ListPrice.FormattedPrice);
				break;
		}
	}
}
