// Stand-in for Revit's Autodesk.Revit.DB document model (RevitAPI.dll): Document, Element and its kinds,
// ElementId and Transaction. Not Revit: a document is an in-memory list of elements with parameters; a change
// made outside a transaction throws, and RollBack undoes what the transaction changed. Members marked
// "host side" stand in for what Revit does itself when it loads a model.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Autodesk.Revit.DB
{
    public class ElementId : IEquatable<ElementId>
    {
        public static readonly ElementId InvalidElementId = new ElementId(-1);
        public ElementId(int id) { IntegerValue = id; }
        public int IntegerValue { get; }
        public bool Equals(ElementId other) => other != null && other.IntegerValue == IntegerValue;
        public override bool Equals(object obj) => Equals(obj as ElementId);
        public override int GetHashCode() => IntegerValue;
        public override string ToString() => IntegerValue.ToString();
    }

    public class Document
    {
        readonly List<Element> _Elements = new List<Element>();
        readonly Dictionary<ElementId, Element> _ById = new Dictionary<ElementId, Element>();
        int _NextId = 1;
        internal Transaction OpenTransaction;

        /// <summary>Host side: a new model holds the solid fill pattern and one view, as a Revit template does.</summary>
        public Document(string title)
        {
            Title = title;
            Add(new FillPatternElement("<Solid fill>", true));
            ActiveView = Add(new View("{3D}"));
        }

        public string Title { get; }
        public View ActiveView { get; }
        public Element GetElement(ElementId id) => id != null && _ById.TryGetValue(id, out Element e) ? e : null;
        internal IEnumerable<Element> Elements => _Elements;

        /// <summary>Host side: puts an element into the model and gives it the next id.</summary>
        public T Add<T>(T element) where T : Element
        {
            element.Document = this;
            element.Id = new ElementId(_NextId++);
            _Elements.Add(element);
            _ById.Add(element.Id, element);
            return element;
        }

        /// <summary>Project and shared parameters have one ParameterElement per definition; its id is the parameters' id.</summary>
        internal ParameterElement ParameterElementFor(Definition d)
            => _Elements.OfType<ParameterElement>().FirstOrDefault(p => p.GetDefinition() == d) ?? Add(new ParameterElement(d));

        internal void Changing(Action undo)
        {
            if (OpenTransaction == null) throw new InvalidOperationException("Modifying the document is forbidden outside of a transaction.");
            OpenTransaction.Undo.Add(undo);
        }
    }

    public enum TransactionStatus { Uninitialized, Started, RolledBack, Committed }

    public class Transaction : IDisposable
    {
        readonly Document _Document;
        internal readonly List<Action> Undo = new List<Action>();

        public Transaction(Document document, string name) { _Document = document; Name = name; }

        public string Name { get; }

        public TransactionStatus Start()
        {
            if (_Document.OpenTransaction != null) throw new InvalidOperationException("Another transaction is already open in the document.");
            _Document.OpenTransaction = this;
            return TransactionStatus.Started;
        }

        public TransactionStatus Commit() { End(); return TransactionStatus.Committed; }

        public TransactionStatus RollBack()
        {
            for (int i = Undo.Count - 1; i >= 0; i--) Undo[i]();
            End();
            return TransactionStatus.RolledBack;
        }

        void End()
        {
            if (_Document.OpenTransaction != this) throw new InvalidOperationException("The transaction has not been started.");
            _Document.OpenTransaction = null;
            Undo.Clear();
        }

        /// <summary>A transaction left open is rolled back.</summary>
        public void Dispose() { if (_Document.OpenTransaction == this) RollBack(); }
    }

    public class Element
    {
        readonly ElementId _TypeId;

        /// <summary>Host side: an element of the model, of the given type (an ElementType's id).</summary>
        public Element(string name, ElementId typeId = null) { Name = name; _TypeId = typeId ?? ElementId.InvalidElementId; }

        public Document Document { get; internal set; }
        public ElementId Id { get; internal set; }
        public string Name { get; }
        public ParameterSet Parameters { get; } = new ParameterSet();
        public ElementId GetTypeId() => _TypeId;

        public Parameter get_Parameter(Guid guid) => Parameters.Items.FirstOrDefault(p => p.Definition.GUID == guid && guid != Guid.Empty);
        public Parameter get_Parameter(BuiltInParameter parameterId)
            => Parameters.Items.FirstOrDefault(p => p.Definition.BuiltInParameter == parameterId && parameterId != BuiltInParameter.INVALID);

        /// <summary>Host side: gives the element a parameter of the definition with its value (int, double, string or ElementId).</summary>
        public Parameter AddParameter(Definition definition, object value = null, bool isReadOnly = false)
        {
            ElementId id = definition.BuiltInParameter != BuiltInParameter.INVALID
                ? new ElementId((int)definition.BuiltInParameter)
                : Document.ParameterElementFor(definition).Id;
            var p = new Parameter(this, definition, id, isReadOnly, value);
            Parameters.Items.Add(p);
            return p;
        }
    }

    public class ParameterSet : System.Collections.IEnumerable
    {
        internal readonly List<Parameter> Items = new List<Parameter>();
        public System.Collections.IEnumerator GetEnumerator() => Items.GetEnumerator();
    }

    public class ElementType : Element
    {
        public ElementType(string name) : base(name) { }
    }

    public class FamilySymbol : ElementType
    {
        public FamilySymbol(string name) : base(name) { }
    }

    /// <summary>Type of walls, floors, roofs and the like.</summary>
    public class HostObjAttributes : ElementType
    {
        public HostObjAttributes(string name) : base(name) { }
    }

    public class ParameterElement : Element
    {
        readonly Definition _Definition;
        internal ParameterElement(Definition definition) : base(definition.Name) { _Definition = definition; }
        public Definition GetDefinition() => _Definition;
    }

    public class FillPattern
    {
        internal FillPattern(bool isSolidFill) { IsSolidFill = isSolidFill; }
        public bool IsSolidFill { get; }
    }

    public class FillPatternElement : Element
    {
        readonly FillPattern _Pattern;
        internal FillPatternElement(string name, bool solid) : base(name) { _Pattern = new FillPattern(solid); }
        public FillPattern GetFillPattern() => _Pattern;
    }
}
