// Stand-in for Active Directory (the domain controller's LDAP service), which these machines lack.
// The SmartIMF Manager and Service search the directory through System.DirectoryServices; under Mono
// that speaks LDAP to the host and port named in the program's .exe.config section
// mainsoft.directoryservices/settings. This small server answers them on 127.0.0.1 with the
// root DSE and the entries of directory.json, matching filters as Active Directory does
// (attribute names and values without regard to case; objectCategory=person stands for the
// category's DN, CN=Person,CN=Schema,CN=Configuration,...).
//
// Start: node server.js [port] [data file]   (or LDAP_PORT / LDAP_DATA; default 10389, ./directory.json)

'use strict'

const fs = require('fs')
const path = require('path')
const ldap = require('ldapjs')
const Attribute = require('@ldapjs/attribute')
const { DN } = require('@ldapjs/dn')

const port = parseInt(process.argv[2] || process.env.LDAP_PORT || '10389', 10)
const dataFile = process.argv[3] || process.env.LDAP_DATA || path.join(__dirname, 'directory.json')
const data = JSON.parse(fs.readFileSync(dataFile, 'utf8'))

// DNs compared the way the directory does: without regard to case or spaces around separators.
const normDN = dn => String(dn).split(',').map(p => p.split('=').map(s => s.trim()).join('=')).join(',').toLowerCase()

const categories = {}
for (const name of Object.keys(data.categories)) categories[name.toLowerCase()] = normDN(data.categories[name])

function values (entry, attr) {
  const key = Object.keys(entry).find(k => k.toLowerCase() === attr.toLowerCase() && k !== 'dn')
  return key ? entry[key] : []
}

function matches (f, entry) {
  switch (f.type) {
    case 'AndFilter': return f.clauses.every(c => matches(c, entry))
    case 'OrFilter': return f.clauses.some(c => matches(c, entry))
    case 'NotFilter': return !matches(f.filter, entry)
    case 'PresenceFilter': return values(entry, f.attribute).length > 0
    case 'EqualityFilter': {
      let wanted = String(f.value).toLowerCase()
      if (f.attribute.toLowerCase() === 'objectcategory') {
        // AD takes objectCategory=<class name> as the DN of that class's default category.
        wanted = wanted.includes('=') ? normDN(wanted) : (categories[wanted] || wanted)
        return values(entry, f.attribute).some(v => normDN(v) === wanted)
      }
      return values(entry, f.attribute).some(v => String(v).toLowerCase() === wanted)
    }
    case 'SubstringFilter': {
      const esc = s => s.toLowerCase().replace(/[.*+?^${}()|[\]\\]/g, '\\$&')
      const re = new RegExp('^' + esc(f.initial || '') + '.*' + f.any.map(a => esc(a) + '.*').join('') + esc(f.final || '') + '$', 's')
      return values(entry, f.attribute).some(v => re.test(String(v).toLowerCase()))
    }
    default: return false
  }
}

// The attributes asked for (none or "*": all), by name without regard to case; with typesOnly the names only.
function send (res, dn, entry, req) {
  const asked = req.attributes.map(a => a.toLowerCase())
  const all = asked.length === 0 || asked.includes('*') || asked.includes('+')
  const attributes = Object.keys(entry)
    .filter(k => k !== 'dn' && !k.startsWith('_') && (all || asked.includes(k.toLowerCase())))
    .map(k => new Attribute({ type: k, values: req.typesOnly ? [] : entry[k] }))
  res.send(res.createSearchEntry({ objectName: dn, attributes }))
}

// Active Directory also takes Windows logon names (DOMAIN\\user, user@domain) as bind names, which
// ldapjs would refuse as no DN: such a bind goes on as a bind with an empty name.
function windowsLogonBind (req) {
  if (req.type !== 'BindRequest') return
  try { DN.fromString(req.name) } catch (e) {
    Object.defineProperty(req, 'name', { value: '', writable: true })
    Object.defineProperty(req, 'dn', { value: '' })
  }
}

const server = ldap.createServer({
  connectionRouter: conn => {
    server.newConnection(conn)
    conn.parser.prependListener('message', windowsLogonBind)
  }
})

// Any bind is accepted, as the directory of a domain the machine belongs to would accept the
// program's own logon: anonymous ones (answered by ldapjs), and simple binds with a name and password.
server.bind('', (req, res, next) => {
  res.end()
  return next()
})

server.search('', (req, res, next) => {
  const base = normDN(req.baseObject.toString())
  const scope = req.scopeName // 'base', 'single' or 'subtree'

  if (base === '' && scope === 'base') {
    if (matches(req.filter, data.rootDSE)) send(res, '', data.rootDSE, req)
    res.end()
    return next()
  }
  if (base !== '' && !data.entries.some(e => normDN(e.dn) === base)) {
    return next(new ldap.NoSuchObjectError(req.baseObject.toString()))
  }
  for (const entry of data.entries) {
    const dn = normDN(entry.dn)
    const inScope = scope === 'base' ? dn === base
      : scope === 'single' ? dn.slice(dn.indexOf(',') + 1) === base
        : base === '' || dn === base || dn.endsWith(',' + base)
    if (inScope && matches(req.filter, entry)) send(res, entry.dn, entry, req)
  }
  res.end()
  return next()
})

server.on('clientError', () => {})

server.listen(port, '127.0.0.1', () => {
  console.log('Directory stand-in listening on ldap://127.0.0.1:' + port + ' (' + dataFile + ')')
})
