/*
 * Looks up the child categories of one browse node through a web-service call and returns each
 * child's name and id as a row of a new DataTable. GetNodeChildren fills the lookup and request
 * objects held in fields, then either calls the service directly or, with caching on, first tries
 * the application cache and stores error-free responses there for a day. A missing body or a
 * reported error throws before the children are copied out.
 */
using System;
using System.Data;
using System.Xml.Serialization;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Web.Caching;
using System.Web;

namespace Talroren.AmazonECSNet.US{
    public sealed class NodeChildrenRequest : Request {

        /// <summary>
        /// Holds the latest response, whether fresh or taken from the cache; each call overwrites
        /// it.
        /// </summary>
        private WebServices.BrowseNodeLookupResponse browseNodeLookupResponse;

        /// <summary>
        /// Created once per instance and refilled on every call, using the subscription id,
        /// associate tag and service object that the code reads but does not declare, so they come
        /// from the base type.
        /// </summary>
        private WebServices.BrowseNodeLookup
            browseNodeLookup = new Talroren.AmazonECSNet.US.WebServices.BrowseNodeLookup();
        private WebServices.BrowseNodeLookupRequest
            browseNodeLookupRequest = new Talroren.AmazonECSNet.US.WebServices.BrowseNodeLookupRequest();

        public NodeChildrenRequest() {
        }

    public DataTable GetNodeChildren(string nodeId, bool useCache) {

        // set request operation
        browseNodeLookup.SubscriptionId = subscriptionId;
        browseNodeLookup.AssociateTag = associateTag;
        // Only one node id is sent, so the response is read at index 0 below.
        browseNodeLookupRequest.BrowseNodeId = new string[1] { nodeId };
        browseNodeLookupRequest.ResponseGroup = new string[1]{"BrowseNodeInfo"};

        browseNodeLookup.Request = new Talroren.AmazonECSNet.US.WebServices.BrowseNodeLookupRequest[1]{
                                    browseNodeLookupRequest};

        if(useCache){
            // Example: node id 1000 gives the key US_node_children_1000, so each node has its own
            // cache entry.
            string strKey = "US_node_children_" + nodeId;
            // HttpContext.Current is set only while a web request is running, so this branch needs
            // to run inside one.
            object cached = HttpContext.Current.Cache[strKey];
            if (cached == null){
                try{
                    browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
                    // Absolute expiry 24 hours after insert; TimeSpan.Zero turns off sliding
                    // expiry, so reads don't extend it. A response that carries an error is not
                    // cached, so the next call asks again.
                    if (browseNodeLookupResponse.BrowseNodes != null && browseNodeLookupResponse.BrowseNodes[0].Request.Errors == null)
                        HttpContext.Current.Cache.Insert(strKey, browseNodeLookupResponse, null,
                              DateTime.Now.AddHours(24.0), TimeSpan.Zero);
                }catch(Exception  e){
                    // Rethrowing this way keeps the full text of the original error, stack trace
                    // included, as the message but loses its exception type.
                    throw new Exception(e.ToString());
                }
            }
            else
                browseNodeLookupResponse =
                        (WebServices.BrowseNodeLookupResponse)cached;
        }else{
            try{
                browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
            }catch(Exception  e){
                throw new Exception(e.ToString());
            }
        }

        // Both the cached and the fresh path arrive here with the response field set.
        WebServices.BrowseNodes[] browseNodes =  browseNodeLookupResponse.BrowseNodes;

        if( browseNodes == null)
            throw new Exception("Server Error - no response received");

        //Check for errors
        if(browseNodes[0].Request.Errors != null)
            throw new Exception(browseNodes[0].Request.Errors[0].Message);

        if( browseNodes != null){
            WebServices.BrowseNodes browseNodesDetail = browseNodes[0];
            if(browseNodesDetail != null){
                WebServices.BrowseNode[] browseNode = browseNodesDetail.BrowseNode;
                // Only the first returned node's children are used.
                if (browseNode != null &&
                    browseNode[0] != null){
                    WebServices.BrowseNode [] children = browseNode[0].Children;
                    // A missing children list falls through to the null return, while an empty one
                    // gives a table with columns but no rows.
                    if (children != null){
                        DataTable nodeTable = new DataTable();
                        nodeTable.Columns.Add(new DataColumn("NodeName", typeof(string)));
                        nodeTable.Columns.Add(new DataColumn("NodeId", typeof(string)));
                        foreach (WebServices.BrowseNode child in children){
                            if (child != null){
                                DataRow nodeRow = nodeTable.NewRow();
                                // A child without a name or id still gets a row, with DBNull in
                                // that column.
                                if (child.Name != null)
                                    nodeRow["NodeName"] = child.Name;
                                if (child.BrowseNodeId != null)
                                    nodeRow["NodeId"] = child.BrowseNodeId;
                                nodeTable.Rows.Add(nodeRow);
                            }
                        }
                        return nodeTable;
                    }
                }
            }
        }
        // something gone wrong if still got here
        return null;

    }
}
}
