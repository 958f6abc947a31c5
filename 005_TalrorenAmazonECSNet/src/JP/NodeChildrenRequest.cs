/*
 * Fetches the direct children of one browse node through the service client and returns them as a
 * DataTable with string columns NodeName and NodeId. With useCache set, the whole response is kept
 * in the ASP.NET cache per node id for 24 hours, and only error-free replies are stored. The
 * request objects and the response are instance fields reused on every call. The subscription id,
 * associate tag and service client are inherited from Request.
 */
using System.Data;
using System.Web;
using System.Web.Caching;
using Talroren.AmazonECSNet.JP.WebServices;
 
namespace Talroren.AmazonECSNet.JP
{
	public sealed class NodeChildrenRequest : Request
	{
		/// <summary>
		/// Set by whichever path runs, either the cache or the service, and then read once by the
		/// shared parsing below.
		/// </summary>
		BrowseNodeLookupResponse browseNodeLookupResponse;
		BrowseNodeLookup browseNodeLookup = new BrowseNodeLookup();
		BrowseNodeLookupRequest browseNodeLookupRequest = new BrowseNodeLookupRequest();
 
		public NodeChildrenRequest()
		{
		}
		public DataTable GetNodeChildren(string nodeId, bool useCache)
		{
			// Overwrites the reused request objects each call, so they always describe the latest
			// node id.
			browseNodeLookup.SubscriptionId = subscriptionId;
			browseNodeLookup.AssociateTag = associateTag;
			browseNodeLookupRequest.BrowseNodeId = new string[] { nodeId };
			browseNodeLookupRequest.ResponseGroup = new string[] { "BrowseNodeInfo" };
			browseNodeLookup.Request = new BrowseNodeLookupRequest[] { browseNodeLookupRequest };
 
			if(useCache) 
			{
				// For example, node id "123" gives the key "JP_node_children_123".
				string cacheId = "JP_node_children_" + nodeId;
				object cached = HttpContext.Current.Cache[cacheId];
				if (cached == null)
				{
					try
					{
						browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
						// Storing only replies that have nodes and no errors means a failed lookup
						// is retried on the next call instead of being served from the cache for
						// 24 hours.
						if (browseNodeLookupResponse.BrowseNodes != null && browseNodeLookupResponse.BrowseNodes[0].Request.Errors == null)
							HttpContext.Current.Cache.Insert(cacheId, browseNodeLookupResponse, null , System.DateTime.Now.AddHours(24), System.TimeSpan.Zero );
					}
					catch(System.Exception caught)
					{
						// The new exception carries the original's full text, including its stack
						// trace, but not its type.
						throw new System.Exception(caught.ToString());
					}
				}  
				else
				{
					// A cache hit hands back the same stored object to every caller.
					browseNodeLookupResponse = (BrowseNodeLookupResponse)cached;
				}
			}
			else
			{
				try
				{
					browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
				}
				catch(System.Exception caught)
				{
					throw new System.Exception(caught.ToString());
				}
			}				
	    		

			BrowseNodes[] browseNodes = browseNodeLookupResponse.BrowseNodes;

			if (browseNodes == null)
			{
				throw new System.Exception("Server Error - no response received");
			}
			else
			{
				if(browseNodes[0].Request.Errors != null)
				{
					// Only the first reported error's message is surfaced.
					throw new System.Exception(browseNodes[0].Request.Errors[0].Message);
				}

				if(browseNodes != null)
				{
					BrowseNodes browseNodesDetail = browseNodes[0];

					if(browseNodesDetail != null)
					{
						BrowseNode[] browseNode = browseNodesDetail.BrowseNode;

						if(browseNode != null && browseNode[0] != null)
						{
							// Only the first returned node is read. Its immediate children become
							// the rows.
							BrowseNode[] children = browseNode[0].Children;

							if(children != null)
							{
								// define return DataTable
								DataTable nodeTable = new DataTable();
								nodeTable.Columns.Add(new DataColumn("NodeName", typeof(string)));
								nodeTable.Columns.Add(new DataColumn("NodeId", typeof(string)));
			
								// Null children are skipped. A child without a name or id still
								// gets a row, with DBNull in that column.
								foreach(BrowseNode child in children)
								{
									if(child != null)
									{
										DataRow nodeRow = nodeTable.NewRow();
										if(child.Name != null)
										{
											nodeRow["NodeName"] = child.Name;
										}
										if(child.BrowseNodeId != null)
										{
											nodeRow["NodeId"] = child.BrowseNodeId;
										}

										nodeTable.Rows.Add(nodeRow);
									}
								}
								return nodeTable;
							}
						}
					}	
				}
			}
			// Reached when no children array is present. An empty array returns an empty table
			// instead.
			return null;

		}
	}
}
