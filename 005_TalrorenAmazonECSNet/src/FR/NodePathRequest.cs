/*
 * Looks up one browse node through the web service and turns its chain of parent nodes into a
 * DataTable with NodeName and NodeId columns, ordered from the top of the tree down to the node
 * itself. The request objects are filled first, then the response comes from the service or, when
 * caching is requested, from the ASP.NET cache, where error-free responses are kept for 24 hours.
 * Service errors surface as exceptions, and null is returned when the node has no ancestors.
 */
namespace Talroren.AmazonECSNet.FR
{
	using System;
	using System.Data;
	
	using Talroren.AmazonECSNet.FR.WebServices;
	 
	/// <summary>
	/// This class allows a user to:
	/// 1/ get the parent nodes of a node
	/// </summary>
	public sealed class NodePathRequest : Request
	{
		/// <summary>
		/// Holds the latest response, whether fetched or cached; the request objects below are
		/// fields, so every call overwrites their contents.
		/// </summary>
		BrowseNodeLookupResponse browseNodeLookupResponse;
		BrowseNodeLookup browseNodeLookup = new BrowseNodeLookup();
		BrowseNodeLookupRequest browseNodeLookupRequest = new BrowseNodeLookupRequest();
	
		public NodePathRequest()
		{}
		
		/// <summary>
		/// function to fetch a node path
		/// </summary>
		/// <param name="nodeId">node id string</param>
		/// <param name="useCache">cache flag</param>
		public DataTable GetNodePath(string nodeId, bool useCache)
		{
			// subscriptionId, associateTag and amazonService are not declared here, so they come
			// from the Request base class.
			browseNodeLookup.SubscriptionId = subscriptionId;
			browseNodeLookup.AssociateTag = associateTag;
			browseNodeLookupRequest.BrowseNodeId = new string[]{nodeId};
			browseNodeLookupRequest.ResponseGroup = new string[]{"BrowseNodeInfo"};	
			
			browseNodeLookup.Request = new BrowseNodeLookupRequest[]{browseNodeLookupRequest};
			
			
			if(useCache)
			{
				//set cache key
				string cacheKey = "FR_node_path_" + nodeId;
				// With useCache set, this needs a live ASP.NET request, since HttpContext.Current is
				// read without a null check.

				//if not in cache
				object cached = System.Web.HttpContext.Current.Cache[cacheKey];
				if(cached == null)
				{
					try
					{                  
						browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
						// Only responses without errors are cached, so a failed lookup is sent to
						// the service again on the next call.
						if (browseNodeLookupResponse.BrowseNodes != null && browseNodeLookupResponse.BrowseNodes[0].Request.Errors == null)
							System.Web.HttpContext.Current.Cache.Insert(cacheKey, browseNodeLookupResponse, null, System.DateTime.Now.AddHours(24),System.TimeSpan.Zero);
					}
					catch(Exception ex)
					{
						throw new Exception(ex.ToString());
					}
				}
				//otherwise fetch from cache
				else
				{
					// The cache stores the whole response object, so cached and fresh responses go
					// through the same parsing below.
					browseNodeLookupResponse = (BrowseNodeLookupResponse)cached;
				}
			}
			else
			{
				try
				{                  
					browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
				}
				catch(Exception ex)
				{
					throw new Exception(ex.ToString());
				}
			}

		
			//check for errors
			BrowseNodes[] browseNodes = browseNodeLookupResponse.BrowseNodes;
			
			if(browseNodes == null)
			{
				throw new Exception("Server Error - no response received");
			}
			
			// Only the first BrowseNodes entry is checked, and its first error message becomes the
			// exception text.
			if(browseNodes[0].Request.Errors != null)
			{
				throw new Exception(browseNodes[0].Request.Errors[0].Message);
			}
			
			
			if(browseNodes != null)
			{
				BrowseNodes browseNodesTag = browseNodes[0];
					
				if(browseNodesTag != null)
				{
					BrowseNode[] browseNode = browseNodesTag.BrowseNode;
					
					if(browseNode != null)
					{
						if(browseNode[0] != null)
						{
							BrowseNode[] ancestors = browseNode[0].Ancestors;
							
							if(ancestors != null)
							{
								DataTable nodePathResult = new DataTable();
							
								nodePathResult.Columns.Add(new DataColumn("NodeName", typeof(string)));
								nodePathResult.Columns.Add(new DataColumn("NodeId", typeof(string)));

								// Each node's Ancestors[0] is taken as its parent, so the walk
								// climbs one chain and ignores any further ancestors.
								BrowseNode currentNode = ancestors[0];
								bool endOfTree = false;

								while(!endOfTree)
								{
									DataRow nodeRow = nodePathResult.NewRow();

									if(currentNode.Name != null)
									{
										nodeRow["NodeName"] = currentNode.Name;
									}
									if(currentNode.BrowseNodeId != null)
									{
										nodeRow["NodeId"] = currentNode.BrowseNodeId;
									}
				
									// Inserting at row 0 reverses the upward walk: for node C
									// under B under A, the loop adds B, then A at the front,
									// giving A, B.
									nodePathResult.Rows.InsertAt(nodeRow, 0);
									
									if(currentNode.Ancestors != null)
									{
										currentNode = currentNode.Ancestors[0];																			
									}
									else
									{
										endOfTree = true;
									}																	
								}

								// The looked-up node itself is appended last, so C follows A, B.
								DataRow currentNodeRow = nodePathResult.NewRow();

								if(browseNode[0].Name != null)
								{
									currentNodeRow["NodeName"] = browseNode[0].Name;
								}
								if(browseNode[0].BrowseNodeId != null)
								{
									currentNodeRow["NodeId"] = browseNode[0].BrowseNodeId;
								}

								nodePathResult.Rows.Add(currentNodeRow);

																	
								return nodePathResult;	
								
							}
						}
					}	
				}
			}
			// Reached when the response holds no node or the node has no ancestors, such as a
			// top-level node.
			return null;
		}
	}
}
