// Stand-in for the SOLIDWORKS host program and its API (SldWorks), which is not on these
// machines. It keeps open documents and their views and raises the events the add-in subscribes
// to; the host's own side opens a document with a number of views, closes a view and closes a
// document. It does no modelling. SubscriberCount tells how many handlers an object's events have.
using System;
using System.Collections.Generic;
using SwConst;

namespace SldWorks
{
    public delegate int NotifyEventHandler();
    public delegate int TypedNotifyEventHandler(int type);
    public delegate int DocumentNotifyEventHandler(string docTitle, string docPath);

    static class StandIn
    {
        internal static T NextIn<T>(List<T> items, T item) where T : class
        {
            int i = items.IndexOf(item) + 1;
            return i < items.Count ? items[i] : null;
        }

        internal static int Subscribers(params Delegate[] handlers)
        {
            int count = 0;
            foreach (Delegate handler in handlers)
                if (handler != null) count += handler.GetInvocationList().Length;
            return count;
        }
    }

    public class SldWorks
    {
        public readonly List<ModelDoc2> Documents = new List<ModelDoc2>();

        public event DocumentNotifyEventHandler DocumentLoadNotify2;

        public ModelDoc2 GetFirstDocument()
        {
            return Documents.Count == 0 ? null : Documents[0];
        }

        // The host's side: a part or an assembly opens with the given number of views.
        public ModelDoc2 OpenDoc(string title, swDocumentTypes_e docType, int views)
        {
            ModelDoc2 doc = docType == swDocumentTypes_e.swDocASSEMBLY ? (ModelDoc2)new AssemblyDoc(this) : new PartDoc(this);
            for (int i = 0; i < views; i++)
                doc.Views.Add(new ModelView(doc));
            Documents.Add(doc);
            DocumentLoadNotify2?.Invoke(title, title);
            return doc;
        }

        public void CloseDoc(ModelDoc2 doc)
        {
            doc.RaiseDestroyNotify();
            Documents.Remove(doc);
        }
    }

    // Parts and assemblies raise the same document events, so the stand-in declares them once here.
    public class ModelDoc2
    {
        private readonly SldWorks app;
        private readonly swDocumentTypes_e docType;
        public readonly List<ModelView> Views = new List<ModelView>();

        public event NotifyEventHandler DestroyNotify;
        public event NotifyEventHandler NewSelectionNotify;

        protected ModelDoc2(SldWorks app, swDocumentTypes_e docType)
        {
            this.app = app;
            this.docType = docType;
        }

        public new int GetType()
        {
            return (int)docType;
        }

        public ModelView GetFirstModelView()
        {
            return Views.Count == 0 ? null : Views[0];
        }

        public ModelDoc2 GetNext()
        {
            return StandIn.NextIn(app.Documents, this);
        }

        // The host's side: closing a view destroys it.
        public void CloseView(ModelView view)
        {
            view.RaiseDestroyNotify2();
            Views.Remove(view);
        }

        internal void RaiseDestroyNotify()
        {
            DestroyNotify?.Invoke();
        }

        public int SubscriberCount
        {
            get { return StandIn.Subscribers(DestroyNotify, NewSelectionNotify); }
        }
    }

    public class PartDoc : ModelDoc2
    {
        internal PartDoc(SldWorks app) : base(app, swDocumentTypes_e.swDocPART) { }
    }

    public class AssemblyDoc : ModelDoc2
    {
        internal AssemblyDoc(SldWorks app) : base(app, swDocumentTypes_e.swDocASSEMBLY) { }
    }

    public class ModelView
    {
        private readonly ModelDoc2 doc;

        public event TypedNotifyEventHandler DestroyNotify2;
        public event TypedNotifyEventHandler RepaintNotify;

        internal ModelView(ModelDoc2 doc)
        {
            this.doc = doc;
        }

        public ModelView GetNext()
        {
            return StandIn.NextIn(doc.Views, this);
        }

        internal void RaiseDestroyNotify2()
        {
            DestroyNotify2?.Invoke(0);
        }

        public int SubscriberCount
        {
            get { return StandIn.Subscribers(DestroyNotify2, RepaintNotify); }
        }
    }
}
