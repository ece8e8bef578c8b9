/*
 * Builds a WinForms TreeNode hierarchy from a JObject for display, recursing into nested objects.
 * Nested objects become child nodes named by their key, each array becomes a node whose items are
 * labelled key[i] or shown as leaf text, and scalar values become a leaf under a node named by
 * their key. Empty scalar text is shown as "N/A".
 */
using System;
using System.Windows.Forms;
using Newtonsoft.Json.Linq;

namespace Generals
{
    public static class JsonFunctions
    {
        public static TreeNode Json2Tree(JObject obj)
        {
            var treeTitle = new TreeNode();

            foreach (var property in obj)
            {
                // The returned root ends up named after the last property, or has empty text for
                // an empty object; for nested calls the caller replaces this text.
                treeTitle.Text = property.Key;
                var treeNode = new TreeNode { Text = property.Key };
                if (property.Value.Type.ToString() == "Object")
                {
                    // child node
                    var o = (JObject)property.Value;
                    // The nested node's text is this property's key.
                    treeNode = Json2Tree(o);
                    treeNode.Text = property.Key;
                    treeTitle.Nodes.Add(treeNode);
                }
                else if (property.Value.Type.ToString() == "Array")
                {
                    // The index advances only for object and array items, so in [1, {...}] the
                    // object is labelled key[0].
                    var i = -1;
                    foreach (var item in property.Value)
                    {

                        if (item.Type.ToString() == "Object")
                        {
                            i++;
                            var o = (JObject)item;
                            var objectTreeNode = Json2Tree(o);
                            objectTreeNode.Text = property.Key + "[" + i + "]";  //show index of array
                            treeNode.Nodes.Add(objectTreeNode);
                        }
                        else if (item.Type.ToString() == "Array")
                        {
                            i++;
                            var arrayTreeNode = new TreeNode();

                            foreach (var child in item.Children())
                            {
                                arrayTreeNode.Text = property.Key + "[" + i + "]";  // show index of array
                                // Items of a nested array are added as leaf text; an empty nested
                                // array adds a node with empty text.
                                arrayTreeNode.Nodes.Add(child.ToString());
                            }
                            treeNode.Nodes.Add(arrayTreeNode);
                        }
                        else
                        {
                            treeNode.Nodes.Add(item.ToString());
                        }

                    }
                    treeTitle.Nodes.Add(treeNode);
                }

                else
                {
                    if (property.Value.ToString() == "")
                        treeNode.Nodes.Add("N/A");
                    else
                        treeNode.Nodes.Add(property.Value.ToString());
                    treeTitle.Nodes.Add(treeNode);
                }
            }
            return treeTitle;

        }
    }
}
